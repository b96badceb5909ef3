' The form keeps its settings in the current user's registry and keeps a ten-column station list
' in a text file. It drives one serial port either through a modem (9600 baud, AT commands) or
' directly (19200 baud). On load it creates the data folders, locks most editing controls, and
' restores the list and the registry values. It calls portkur to open the port and start the reply
' timers only if those registry reads succeed. On close the values are written back, a modem is
' hung up, and the list file is rewritten in the layout the loader reads: a count line, then ten
' lines per row.
Imports System.Math
Imports System.ComponentModel
Imports System.IO
Imports System.IO.Ports
Imports System.Threading
Imports System.Drawing.Printing
Imports Microsoft.Win32

Partial Public Class AnaSayfa1
    Inherits System.Windows.Forms.Form

    Private WithEvents MyPrintDocument As System.Drawing.Printing.PrintDocument
    ''' <summary>
    ''' One port object serves both modes; portkur reconfigures and reopens it, and FormClosed
    ''' closes it.
    ''' </summary>
    Private WithEvents SerialPort As System.IO.Ports.SerialPort
    Public WithEvents DataTime As System.Windows.Forms.Timer

    ''' <summary>
    ''' Shared, so one flag serves every instance of the form; portkur sets it to True once the port
    ''' has opened.
    ''' </summary>
    Private Shared Devam As Boolean

    ''' <summary>
    ''' Every failure, such as a closed port or an unwritable file, is swallowed, so closing never
    ''' shows an error to the user.
    ''' </summary>
    Private Sub AnaSayfa_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Dim toplamsatir As Integer
        Try
            ' Kayıt İşlemleri
            Registry.CurrentUser.SetValue("EksiCheck", eksicek)
            ' The PIN and EksiCheck are saved in both modes; PortNo is saved only in modem mode,
            ' taken from ModemPort.
            Registry.CurrentUser.SetValue("LimModemPinNo", PinKod.Text)

            If ButonSecim = "Modem" Then
                ' GSM Numara listesini kaydet

                Registry.CurrentUser.SetValue("PortNo", ModemPort.Text)

                ' Dropping and then raising DTR and RTS with 200 ms pauses pulses the control
                ' lines before any command is sent.
                SerialPort.DtrEnable = False
                SerialPort.RtsEnable = False
                Thread.Sleep(200)
                SerialPort.DtrEnable = True
                SerialPort.RtsEnable = True
                Thread.Sleep(200)
                If SerialPort.IsOpen Then
                ' +++ is the Hayes escape into command mode and ATH hangs up; the 500 ms waits
                ' give the modem time to act on each command.
                SerialPort.Write("+++AT" & vbCr)
                Thread.Sleep(500)
                SerialPort.Write("ATH" & vbCr) ' Cevap verene kadar bekle
                Thread.Sleep(500)
                ' AT+CFUN=0 (minimum functionality) is sent only when the modem port is named
                ' COM1.
                If ModemPort.Text = "COM1" Then
                    SerialPort.Write("AT+CFUN=0" & vbCr)
                End If
                End If
                ' The control lines are left low after the hang-up sequence and before the list
                ' file is written.
                SerialPort.DtrEnable = False
                SerialPort.RtsEnable = False

                Try
                    Dim objWriter As New System.IO.StreamWriter("C:\Rendadex Data\Lim Liste.txt")
                    ' toplamsatir starts at 0, so this is RowCount minus 2, and the loop runs up
                    ' to it inclusively: a grid reporting 4 rows writes 2 on the first line, then
                    ' rows 0, 1 and 2 with ten cell values each, the layout AnaSayfa_Load reads
                    ' back.
                    toplamsatir = GSMListe.RowCount + toplamsatir - 2
                    objWriter.WriteLine(toplamsatir)
                    For i As Integer = 0 To toplamsatir
                        objWriter.WriteLine(GSMListe.Rows(i).Cells(0).Value)
                        objWriter.WriteLine(GSMListe.Rows(i).Cells(1).Value)
                        objWriter.WriteLine(GSMListe.Rows(i).Cells(2).Value)
                        objWriter.WriteLine(GSMListe.Rows(i).Cells(3).Value)
                        objWriter.WriteLine(GSMListe.Rows(i).Cells(4).Value)
                        objWriter.WriteLine(GSMListe.Rows(i).Cells(5).Value)
                        objWriter.WriteLine(GSMListe.Rows(i).Cells(6).Value)
                        objWriter.WriteLine(GSMListe.Rows(i).Cells(7).Value)
                        objWriter.WriteLine(GSMListe.Rows(i).Cells(8).Value)
                        objWriter.WriteLine(GSMListe.Rows(i).Cells(9).Value)
                    Next
                    objWriter.Close()
                Catch ex As Exception

                End Try

            End If

            ' Runs in both modes, closing the port that portkur opened.
            SerialPort.Close()

        Catch ex As Exception ' Hata Yakalama
        End Try
    End Sub

    Private Sub AnaSayfa_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The list file lives in C:\Rendadex Data, so the folder must exist before the
        ' StreamWriter at close.
        Dim path As String = "C:/Limdat"
        If System.IO.Directory.Exists(path) Then
        Else
            System.IO.Directory.CreateDirectory(path)
        End If
        path = "C:/Rendadex Data"
        If System.IO.Directory.Exists(path) Then
        Else
            System.IO.Directory.CreateDirectory(path)
        End If
        ' Most display and edit controls start hidden, disabled or read-only, and the timers are
        ' stopped and given their periods here (Timeout 8 s, ReadTime 600 ms, DataTime 1250 ms),
        ' so portkur only has to enable them.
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
        Mesaj.Visible = False
        Sifrelbl.Visible = False
        FlashZaman.Enabled = False
        Sifre.Visible = False
        UstAlarmcheck.Enabled = False
        AltAlarmCheck.Enabled = False
        HizliAlarmCheck.Enabled = False
        Birim.Enabled = False
        RS485.Enabled = False
        Bolen.ReadOnly = True
        Iletisim.Visible = False
        Timeout.Interval = 8000
        Timeout.Enabled = False
        ReadTime.Interval = 600
        DataTime.Interval = 1250
        DataTime.Enabled = False
        ReadTime.Enabled = False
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

        ' ButonSecim sets the mode for the whole form: "Modem" selects the modem tab, the modem
        ' port list and the list file here, then the 9600-baud path in portkur and the hang-up in
        ' FormClosed.
        ButonSecim = Iletisim.SecimYap

        If ButonSecim = "Modem" Then

            TabMenu.SelectedTab = Modem
            For i As Integer = 0 To My.Computer.Ports.SerialPortNames.Count - 1  'Bilgisayarın seri portların bilgisinin yazıldığı kısım

                ModemPort.Items.Add(My.Computer.Ports.SerialPortNames(i))
            Next

            PortNo.Visible = False
            Label19.Visible = False

            Modembekle.Enabled = True
            IstasyonBaglan.Enabled = False

            ' The first line holds a count N, followed by N+1 records of ten lines each, because
            ' the loop bound is inclusive: a count of 2 reads records 0, 1 and 2, each becoming
            ' one ten-cell grid row.
            If System.IO.File.Exists("C:\Rendadex Data\Lim Liste.txt") Then
                Dim oReader As New StreamReader("C:\Rendadex Data\Lim Liste.txt")
                Try
                    Adet = oReader.ReadLine
                    Dim _intConta As String = 0
                    For j As Integer = 0 To Adet
                        Dim bas As String = oReader.ReadLine

                        Dim Str2 As String = oReader.ReadLine
                        Dim Str3 As String = oReader.ReadLine
                        Dim Str4 As String = oReader.ReadLine
                        Dim Str5 As String = oReader.ReadLine

                        Dim Str6 As String = oReader.ReadLine
                        Dim Str7 As String = oReader.ReadLine
                        Dim Str8 As String = oReader.ReadLine
                        Dim Str9 As String = oReader.ReadLine
                        Dim Str10 As String = oReader.ReadLine

                        Dim str1() As Object = {bas, Str2, Str3, Str4, Str5, Str6, Str7, Str8, Str9, Str10}
                        GSMListe.Rows.Add(str1)
                    Next j
                    Me.GSMListe.DefaultCellStyle.BackColor = System.Drawing.Color.Empty
                    Me.GSMListe.AlternatingRowsDefaultCellStyle.BackColor = System.Drawing.Color.PaleGoldenrod
                Catch ex As Exception
                    oReader.Close()
                Finally
                    oReader.Close()
                End Try


            End If

        End If

        ' PortNo is filled in both modes; in modem mode it stays hidden, but its Text still
        ' supplies the port name that portkur opens.
        For i As Integer = 0 To My.Computer.Ports.SerialPortNames.Count - 1  'Bilgisayarın seri portların bilgisinin yazıldığı kısım

            PortNo.Items.Add(My.Computer.Ports.SerialPortNames(i))
        Next

        Try
            ' If a registry value is missing, GetValue returns Nothing and ToString throws,
            ' jumping to the outer Catch; so the port is opened only when both PortNo and
            ' EksiCheck exist.
            Dim basvalue As String = Registry.CurrentUser.GetValue("PortNo").ToString() ' Parametre değerinin okunması
            PortNo.Text = basvalue

            If ButonSecim = "Modem" Then
                ModemPort.Text = basvalue

                Try
                    basvalue = Registry.CurrentUser.GetValue("LimModemPinNo").ToString()
                    PinKod.Text = basvalue
                Catch ex As Exception
                    ' A missing PIN is not fatal: an empty string is stored and loading continues.
                    Registry.CurrentUser.SetValue("LimModemPinNo", "")
                End Try
            End If

            basvalue = Registry.CurrentUser.GetValue("EksiCheck").ToString() ' Parametre değerinin okunması
            eksicek = CBool(basvalue)
            EksiSeviye.Checked = CBool(basvalue)

        Catch ex As Exception
            ' Both branches leave Load without reaching portkur; eksicek still holds its earlier
            ' value here, since the assignment from the registry was not reached.
            If eksicek = False Then
                EksiSeviye.Checked = eksicek
                Exit Sub
            Else
                MsgBox("Select Port Number?", MsgBoxStyle.Information)
                Exit Sub
            End If

        End Try

        ' Reached only after every registry read above has succeeded.
        setupokut = True
        portkur()

    End Sub

    ''' <summary>
    ''' Reopens SerialPort from PortNo.Text, so it can be called again after the selection changes;
    ''' any failure while opening or writing stops Timeout and DataTime and shows a message instead
    ''' of propagating.
    ''' </summary>
    Public Sub portkur()

        Dim _intConta As Integer = 0
        If SerialPort.IsOpen = True Then
            SerialPort.Close()   ' Port Açık ise kapat
        End If

        ' In modem mode DTR and RTS are raised before opening as well as after.
        If ButonSecim = "Modem" Then
            SerialPort.DtrEnable = True
            SerialPort.RtsEnable = True
        End If

        Try
            If ButonSecim = "Modem" Then
                SerialPort.PortName = PortNo.Text   ' Port Cekmecesinde Porta nolasına göre Seri Porta 
                SerialPort.BaudRate = Integer.Parse("9600")      ' baud Rate Seçimin 
                SerialPort.Parity = Parity.None  ' Parity None mı yoksa işaret bitimi var mı
                SerialPort.StopBits = StopBits.One
                SerialPort.DataBits = 8
                SerialPort.Open()               ' Seri Port Açılır
            Else
                SerialPort.PortName = PortNo.Text   ' Port Cekmecesinde Porta nolasına göre Seri Porta 
                SerialPort.BaudRate = Integer.Parse("19200")      ' baud Rate Seçimin 
                SerialPort.Parity = Parity.None  ' Parity None mı yoksa işaret bitimi var mı
                SerialPort.StopBits = StopBits.One
                SerialPort.DataBits = 8
                SerialPort.Open()               ' Seri Port Açılır
            End If
            ' Devam and the control lines are set only after Open succeeds; an exception above
            ' skips them.
            Devam = True
            SerialPort.DtrEnable = True
            SerialPort.RtsEnable = True

            ' The modem receives AT twice, with 1.5 s and 0.3 s waits, before ReadTime starts
            ' polling; the direct link receives a single "A" and also arms the 8-second Timeout.
            If ButonSecim = "Modem" Then
                SerialPort.Write("AT" & vbCr)
                Thread.Sleep(1500)
                SerialPort.Write("AT" & vbCr)
                Thread.Sleep(300)
                ReadTime.Enabled = True
            Else
                SerialPort.Write("A")
                Timeout.Enabled = True
                ReadTime.Enabled = True

            End If

        Catch ex As Exception
            Timeout.Enabled = False
            DataTime.Enabled = False
            MsgBox("#Error01#  Be Sure That Selected Port Number is Correct", MsgBoxStyle.Exclamation)
        End Try
    End Sub

End Class
