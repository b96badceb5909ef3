Partial Public Class AnaSayfa1
    Inherits System.Windows.Forms.Form

    Private WithEvents MyPrintDocument As System.Drawing.Printing.PrintDocument
    Public WithEvents DataTime As System.Windows.Forms.Timer
    Private WithEvents SerialPort As System.IO.Ports.SerialPort   'datageldiginde bu event tetkileniyor
    ''' <summary>
    ''' Receive thread. portkur starts a new one only when this is Nothing or has finished, so
    ''' reopening the port does not normally add a second reader.
    ''' </summary>
    Public th As System.Threading.Thread

    Private Sub AnaSayfa_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Dim I As Integer
        ' A throw anywhere before the list is saved jumps to the outer catch, which also skips
        ' saving the list and closing the port.
        Try
            ' ana formu kapatirken son girilen degerleri kaydetir
            Microsoft.Win32.Registry.CurrentUser.SetValue("EksiCheck", eksicek)       'eksi degerlerin istenmeyen grafigi için
            Microsoft.Win32.Registry.CurrentUser.SetValue("LimModemPinNo", PinKod.Text)

            ' Only modem mode saves ModemPort as PortNo and hangs up. In direct mode the saved
            ' PortNo is left as it was.
            If ButonSecim = "Modem" Then
                Microsoft.Win32.Registry.CurrentUser.SetValue("PortNo", (ModemPort.Text))
                ' Drops DTR and RTS for 200 ms and then raises them again before the hang-up
                ' commands.
                SerialPort.DtrEnable = False
                SerialPort.RtsEnable = False

                System.Threading.Thread.Sleep(200)
                SerialPort.DtrEnable = True
                SerialPort.RtsEnable = True
                System.Threading.Thread.Sleep(200)

                If SerialPort.IsOpen Then
                ' The +++ escape puts the modem into command mode and ATH hangs up, 500 ms apart.
                ' AT+CFUN=0 goes only to a modem on COM1.
                SerialPort.Write("+++AT" & Chr(13))
                System.Threading.Thread.Sleep(500)
                SerialPort.Write("ATH" & Chr(13))
                System.Threading.Thread.Sleep(500)
                If ModemPort.Text = "COM1" Then
                    SerialPort.Write("AT+CFUN=0" & Chr(13))
                End If
                End If

                SerialPort.DtrEnable = False
                SerialPort.RtsEnable = False

                ' demo ewet modem icin kapatiyoruz birim sebebiylr kapatiyoruz .. listeyi kaydediykoruz
                Try
                    ' This overwrites the list file each time. It works only because AnaSayfa_Load
                    ' creates the C:\Rendadex Data folder first.
                    Dim dosya As New System.IO.StreamWriter("C:\Rendadex Data\Lim Liste.txt")
                    Dim Son As Integer
                    ' Son starts at 0, so it becomes RowCount - 2. With 5 rows it is 3, and the
                    ' loop writes rows 0 to 3 as 10 lines each, one line per cell. The count line
                    ' therefore holds the last index written, and load reads it the same way.
                    Son = GSMListe.RowCount + Son - 2
                    dosya.WriteLine(Son)
                    For I = 0 To Son
                        dosya.WriteLine(GSMListe.Rows.Item(I).Cells.Item(0).Value)
                        dosya.WriteLine(GSMListe.Rows.Item(I).Cells.Item(1).Value)
                        dosya.WriteLine(GSMListe.Rows.Item(I).Cells.Item(2).Value)
                        dosya.WriteLine(GSMListe.Rows.Item(I).Cells.Item(3).Value)
                        dosya.WriteLine(GSMListe.Rows.Item(I).Cells.Item(4).Value)
                        dosya.WriteLine(GSMListe.Rows.Item(I).Cells.Item(5).Value)
                        dosya.WriteLine(GSMListe.Rows.Item(I).Cells.Item(6).Value)
                        dosya.WriteLine(GSMListe.Rows.Item(I).Cells.Item(7).Value)
                        dosya.WriteLine(GSMListe.Rows.Item(I).Cells.Item(8).Value)
                        dosya.WriteLine(GSMListe.Rows.Item(I).Cells.Item(9).Value)
                    Next
                    ' A throw while writing is swallowed by the inner catch, so the port is still
                    ' closed below.
                    dosya.Close()

                Catch ex As Exception
                End Try
            End If
            ' Closing the port ends the loop in Receive, which runs only while the port is open.
            SerialPort.Close()
        Catch ex As Exception
        End Try

    End Sub

    Private Sub AnaSayfa_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim Path As String
        ' Creates each data folder when it is absent, so that later file writes under it don't
        ' fail.
        Path = "C:/Limdat"
        StVeri = Nothing
        ' Resets the shared byte count that Receive writes from, so the first reply lands at the
        ' start of GelenByteVeri.
        I = 0
        If System.IO.Directory.Exists(Path) Then
        Else
            System.IO.Directory.CreateDirectory(Path)
        End If
        Path = "C:/Rendadex Data"
        If System.IO.Directory.Exists(Path) Then
        Else
            System.IO.Directory.CreateDirectory(Path)
        End If


        HamDosyaAdi.Visible = False
        Modemtime.Enabled = False
        Modemtime.Interval = 3000

        TxtDosyaAdi.Visible = False
        AktarDurdur.Visible = False

        ResLabel.Visible = False
        YeniSif.Visible = False
        YenisifLbl.Visible = False
        ResSifre.Visible = False
        Blok.Visible = False

        AlarmReset.Enabled = False


        'flash bellek icin
        Mesaj.Visible = False
        Sifrelbl.Visible = False

        FlashZaman.Enabled = False


        Sifre.Visible = False
        ' limnigrafik değerler bu bölümde 


        UstAlarmcheck.Enabled = False
        AltAlarmCheck.Enabled = False
        HizliAlarmCheck.Enabled = False

        Birim.Enabled = False
        RS485.Enabled = False
        Bolen.ReadOnly = True

        Iletisim.Visible = False

        ' Timeout, at 8 s, bounds the wait for a direct-mode reply. ReadTime polls every 600 ms,
        ' which is about 12 of Receive's 50 ms sleeps.
        Timeout.Interval = 8000
        Timeout.Enabled = False

        ReadTime.Interval = 600
        DataTime.Interval = 1250
        DataTime.Enabled = False
        ReadTime.Enabled = False
        ' veri basligi kısmı bu bolumde gozukuyor.

        Yukle.Visible = False

        Bolge.ReadOnly = True
        Havza.ReadOnly = True
        Istasyom.ReadOnly = True
        OrtUrt.ReadOnly = True
        Aralik.ReadOnly = True
        Esel.ReadOnly = True
        UstAlarm.ReadOnly = True
        AltAlarm.ReadOnly = True
        HizAlarm.ReadOnly = True

        ' The mode string decides the branches below: only "Modem" selects the Modem tab, fills
        ' ModemPort and reloads the list.
        ButonSecim = Iletisim.SecimYap


        'dosyadan dataguiGrid a veri aktarilmasi.. once dosya varsa okunur
        '/* varsa geriye degerleri tanimlanir */

        If ButonSecim = "Modem" Then

            TabMenu.SelectedTab = Modem
            For k As Integer = 0 To My.Computer.Ports.SerialPortNames.Count - 1
                ModemPort.Items.Add(My.Computer.Ports.SerialPortNames(k))
            Next
            PortNo.Visible = False
            Label19.Visible = False
            Modembekle.Enabled = True
            IstasyonBaglan.Enabled = False
            If System.IO.File.Exists("C:\Rendadex Data\Lim Liste.txt") = True Then
                Dim Okuyucu As New System.IO.StreamReader("C:\Rendadex Data\Lim Liste.txt")
                Try
                    ' The first line is the last row index, so Adet + 1 blocks of 10 lines are
                    ' read, matching what FormClosed writes. For example, a first line of 3 gives
                    ' 4 rows.
                    Adet = Okuyucu.ReadLine
                    Dim sicil As String
                    sicil = 0
                    For j = 0 To Adet
                        Dim T1, T2, T3, T4, T5, T6, T7, T8, T9, T10 As String
                        T1 = Okuyucu.ReadLine()
                        T2 = Okuyucu.ReadLine()
                        T3 = Okuyucu.ReadLine()
                        T4 = Okuyucu.ReadLine()
                        T5 = Okuyucu.ReadLine()
                        T6 = Okuyucu.ReadLine()
                        T7 = Okuyucu.ReadLine()
                        T8 = Okuyucu.ReadLine()
                        T9 = Okuyucu.ReadLine()
                        T10 = Okuyucu.ReadLine()
                        Dim dizi As Object() = {T1, T2, T3, T4, T5, T6, T7, T8, T9, T10}
                        ' Each block becomes one 10-cell row, with the cells in the order they
                        ' were saved.
                        GSMListe.Rows.Add(dizi)
                    Next
                    GSMListe.DefaultCellStyle.BackColor = Color.Empty
                    GSMListe.AlternatingRowsDefaultCellStyle.BackColor = Color.PaleGoldenrod
                Catch ex As Exception
                    Okuyucu.Close()
                Finally
                    Okuyucu.Close()
                End Try
            End If
        End If

        ' PortNo is filled in both modes because portkur always opens the port that PortNo names.
        For k As Integer = 0 To My.Computer.Ports.SerialPortNames.Count - 1
            PortNo.Items.Add(My.Computer.Ports.SerialPortNames(k))
        Next



        Try

            Dim saveString As String
            ' GetValue returns Nothing for a missing value, so ToString throws on the first run
            ' and control jumps to the catch.
            saveString = Microsoft.Win32.Registry.CurrentUser.GetValue("PortNo").ToString
            PortNo.Text = saveString
            If ButonSecim = "Modem" Then
                ModemPort.Text = saveString
                Try
                    saveString = Microsoft.Win32.Registry.CurrentUser.GetValue("LimModemPinNo").ToString
                    PinKod.Text = saveString
                Catch ex As Exception
                    ' A missing PIN value is created empty so that the next load finds it.
                    Microsoft.Win32.Registry.CurrentUser.SetValue("LimModemPinNo", "")
                End Try
            End If

            'eksi checkbox registryden okunuyor ilk defa varsa select yok
            saveString = Microsoft.Win32.Registry.CurrentUser.GetValue("EksiCheck").ToString
            ' CBool parses the "True" or "False" text that SetValue stored for the Boolean.
            eksicek = CBool(saveString)     'eksi seviye kontrolu icin
            EksiSeviye.Checked = CBool(saveString)

        Catch ex As Exception

            ' Any failure above lands here. Exit Sub then skips setupokut and portkur, so no port
            ' is opened on this load.
            If eksicek = False Then
                EksiSeviye.Checked = eksicek
            Else
                MsgBox("Port Numarasını Seciniz?", MsgBoxStyle.Information)
            End If
            Exit Sub

        End Try

        setupokut = True
        portkur()
    End Sub

    Public Sub portkur()
        Dim sayac As Integer
        sayac = 0
        ' PortName and ReadBufferSize can't be set on an open port, so the port is closed first.
        If SerialPort.IsOpen = True Then
            SerialPort.Close()
        End If

        If ButonSecim = "Modem" Then
            SerialPort.DtrEnable = True
            SerialPort.RtsEnable = True
        End If

        Try
            If ButonSecim = "Modem" Then

                ' Modem mode also opens the port named in PortNo, not ModemPort. The two agree
                ' because the load and ModemBag_Click copy the same port into both.
                SerialPort.PortName = PortNo.Text
                SerialPort.BaudRate = Int32.Parse("9600")
                SerialPort.Parity = IO.Ports.Parity.None
                SerialPort.StopBits = IO.Ports.StopBits.One
                SerialPort.DataBits = 8
                SerialPort.Open()

            Else
                SerialPort.PortName = PortNo.Text
                SerialPort.BaudRate = Int32.Parse("19200")
                SerialPort.Parity = IO.Ports.Parity.None
                SerialPort.StopBits = IO.Ports.StopBits.One
                SerialPort.DataBits = 8
                ' ReadBufferSize must be set before Open. Direct mode also gives reads a 1.5 s
                ' timeout.
                SerialPort.ReadBufferSize = 1030
                SerialPort.ReadTimeout = 1500
                SerialPort.Open()

            End If

            Devam = True
            ' Mono never raises DataReceived, so the line is listened to on a thread, as ADSLModem does.
            If th Is Nothing OrElse Not th.IsAlive Then
                ' The thread is started before any command is written, so the reply is captured
                ' from its first byte.
                th = New System.Threading.Thread(New System.Threading.ThreadStart(AddressOf Receive))
                th.IsBackground = True
                th.Start()
            End If

            SerialPort.DtrEnable = True

            SerialPort.RtsEnable = True

            If ButonSecim = "Modem" Then

                ' Sends two AT commands 1.5 s apart, and ReadTime is then enabled to poll for the
                ' reply.
                SerialPort.Write("AT" & Chr(13))
                System.Threading.Thread.Sleep(1500)
                SerialPort.Write("AT" & Chr(13))
                System.Threading.Thread.Sleep(300)
                ReadTime.Enabled = True
            Else
                ' Direct mode sends a single "A" and arms the 8 s Timeout together with the
                ' polling timer.
                SerialPort.Write("A")
                Timeout.Enabled = True
                ReadTime.Enabled = True
            End If

        Catch ex As Exception
            ' A failed open or write lands here. Timeout and DataTime are stopped and the user is
            ' asked to check the port number.
            Timeout.Enabled = False
            DataTime.Enabled = False
            MsgBox("#HATA01#  Port numarının doğru secildiğnden emin olunuz", MsgBoxStyle.Exclamation)
        End Try

    End Sub

    ''' <summary>
    ''' Puts the port's incoming bytes into GelenByteVeri (I counts them) while the port is open.
    ''' SeriTimesay counts the quiet polls after them, so ReadTime and DataTime take a reply only
    ''' once it has come whole.
    ''' </summary>
    Public Sub Receive()
        ' Polls every 50 ms rather than waiting on DataReceived. The loop ends once portkur or
        ' FormClosed closes the port.
        Do While SerialPort.IsOpen
            Try
                If SerialPort.BytesToRead > 0 Then
                    I = I + SerialPort.Read(GelenByteVeri, I, Math.Min(SerialPort.BytesToRead, GelenByteVeri.Length - I))
                    SeriTimesay = 0
                ElseIf I > 0 Then
                    SeriTimesay = SeriTimesay + 1
                End If
            Catch ex As Exception
            End Try
            ' Any read error is swallowed above, so the thread keeps polling until the port is
            ' closed.
            System.Threading.Thread.Sleep(50)
        Loop
    End Sub

End Class
