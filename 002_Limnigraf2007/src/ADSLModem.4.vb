' Keeps a grid of stations in a text file under C:/Rendadex Data, loading it when the form opens
' and rewriting it when the form closes, with one record of 18 lines per station. The TaramaZamani
' array mirrors grid column 15 by row index: it is filled after loading, changed by the add and
' delete buttons, and copied back into the grid before saving. Three settings (SetZaman,
' Klasorismi, Datacheck) are kept in HKCU. OnlineBas resets the shared state flags and enables the
' Zaman timer. Connect opens a TCP socket to the host in column C10 of row RowDeger and starts the
' Receive thread, and Gonder and CAGonder then send the shared msg buffer over that socket.
Partial Public Class ADSLModem
    Inherits System.Windows.Forms.Form

    Private WithEvents Liste As System.Windows.Forms.DataGridView


    ''' <summary>
    ''' Both data folders are created first, so the file read and the later file write have a target
    ''' directory.
    ''' </summary>
    Private Sub GPRSgsm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim yol As String = "C:/Limdat"
        If (System.IO.Directory.Exists(yol)) Then
            'Klasör var.
        Else
            'Klasör yok.İstersen yaratabiliriz.
            System.IO.Directory.CreateDirectory(yol)
        End If
        Dim yol2 As String = "C:/Rendadex Data"
        If (System.IO.Directory.Exists(yol2)) Then
            'Klasör var.
        Else
            'Klasör yok.İstersen yaratabiliriz.
            System.IO.Directory.CreateDirectory(yol2)
        End If

        ' A socket exists before any Connect call, so sender is not Nothing; Connect replaces it
        ' with a new one.
        Me.sender = New System.Net.Sockets.Socket(System.Net.Sockets.AddressFamily.InterNetwork, System.Net.Sockets.SocketType.Stream, System.Net.Sockets.ProtocolType.Tcp)
        Iletisim.Visible = False

        OnlineIptal.Enabled = True
        Online.Enabled = True

        TextEnabled()


        If (System.IO.File.Exists("C:/Rendadex Data/Lim GPRS Liste.txt")) Then
            Dim Oku As New System.IO.StreamReader("C:/Rendadex Data/Lim GPRS Liste.txt")
            Try
                Dim Evet As String
                ' The first line holds the last row index, not the count. The close handler writes
                ' RowCount - 2, so a grid with RowCount 4 stores 2, and this loop reads records 0,
                ' 1 and 2.
                Adet = Oku.ReadLine
                Evet = 0

                For T = 0 To Adet

                    ' The order of these reads must match the writer: C2-C7 go to cells 0-5, C8
                    ' takes the "...." line for cell 6, and C9 goes to cell 7.
                    Dim C2 As String = Oku.ReadLine
                    Dim C3 As String = Oku.ReadLine
                    Dim C4 As String = Oku.ReadLine
                    Dim C5 As String = Oku.ReadLine
                    Dim C6 As String = Oku.ReadLine
                    Dim C7 As String = Oku.ReadLine
                    Dim C8 As String = Oku.ReadLine
                    Dim C9 As String = Oku.ReadLine
                    ' Cells 8-10, 12 and 13 are not stored in the file, so they always reload
                    ' empty.
                    Dim C10 As String = Nothing
                    Dim C11 As String = Nothing
                    Dim C12 As String = Nothing

                    Dim C13 As String = Oku.ReadLine
                    Dim C14 As String = Nothing
                    Dim C15 As String = Nothing
                    Dim C17 As Boolean = False
                    ' The line is read before the Boolean conversion, so a value other than
                    ' True/False still uses up its line and leaves C17 False.
                    Try
                        C17 = Oku.ReadLine
                    Catch ex As Exception
                    End Try

                    Dim C18 As String = Oku.ReadLine
                    Dim C19 As String = Oku.ReadLine
                    Dim C20 As String = Oku.ReadLine
                    Dim C21 As String = Oku.ReadLine
                    Dim C22 As String = Oku.ReadLine
                    Dim C23 As String = Oku.ReadLine
                    ' C24 and C25 take the two "Bos" filler lines, which keeps the next record
                    ' aligned at 18 lines.
                    Dim C24 As String = Oku.ReadLine
                    Dim C25 As String = Oku.ReadLine
                    ' The 21 values fill cells 0-20 in order.
                    Dim row1 As Object() = New Object() _
                    {C2, C3, C4, C5, C6, C7, C8, C9, C10, _
                    C11, C12, C13, C14, C15, C17, C18, C19, C20, C21, C22, C23}

                    Liste.Rows.Add(row1)

                Next

                Liste.DefaultCellStyle.BackColor = Color.Empty
                Liste.AlternatingRowsDefaultCellStyle.BackColor = Color.PaleGoldenrod


            Catch ex As System.Exception
                ' A read or conversion error ends loading, and the rows added before it stay in
                ' the grid.
                Oku.Close()
            Finally

                Oku.Close()


            End Try

        End If


        ' After loading, column 15 is copied into TaramaZamani by row index. From then on the
        ' array is the working copy until the form closes.
        For I As Integer = 0 To Liste.Rows.Count - 2

            TaramaZamani(I) = Liste.Rows(I).Cells(15).Value

        Next

        Try
            ' A missing value makes GetValue return Nothing, so ToString throws and the catch
            ' stores the default of 60.
            Dim Ok As String = Microsoft.Win32.Registry.CurrentUser.GetValue("SetZaman").ToString
            SetZaman.Text = Ok

        Catch ex As Exception
            Microsoft.Win32.Registry.CurrentUser.SetValue("SetZaman", "60")
            SetZaman.Text = "60"

        End Try

        Try
            ' If either value is missing, both the folder name and the check box are reset to
            ' their defaults.
            Dim Ok As String = Microsoft.Win32.Registry.CurrentUser.GetValue("Klasorismi").ToString
            KlasorAdi.Text = Ok
            Ok = Microsoft.Win32.Registry.CurrentUser.GetValue("Datacheck").ToString
            ' The stored text "True" or "False" is converted to Boolean implicitly.
            DataCheck.Checked = Ok
            If (KlasorAdi.Text = "") Then
                KlasorAdi.Text = "C:\DSIDATA"
            End If

        Catch ex As Exception
            Microsoft.Win32.Registry.CurrentUser.SetValue("Klasorismi", "C:\DSIDATA")
            KlasorAdi.Text = "C:\DSIDATA"
            Microsoft.Win32.Registry.CurrentUser.SetValue("Datacheck", "False")
            DataCheck.Checked = "False"

        End Try
    End Sub
    ''' <summary>
    ''' The scan times are written back into column 15 before the file is rewritten, so the file
    ''' holds the array's current values.
    ''' </summary>
    Private Sub AnaSayfa_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        Microsoft.Win32.Registry.CurrentUser.SetValue("Klasorismi", KlasorAdi.Text)
        Microsoft.Win32.Registry.CurrentUser.SetValue("Datacheck", DataCheck.Checked)
        For C15 As Integer = 0 To Liste.Rows.Count - 2
            Liste.Rows(C15).Cells(15).Value = TaramaZamani(C15)
        Next


        Try
            Dim Yaz As New System.IO.StreamWriter("C:/Rendadex Data/Lim GPRS Liste.txt")
            Dim Sayi As Integer
            Sayi = Liste.RowCount
            Sayi = Sayi - 2
            ' This header is the last row index, which the load loop uses as its upper bound.
            Yaz.WriteLine(Sayi)
            For T = 0 To Sayi

                Dim C2 As String = Liste.Rows(T).Cells(14).Value
                Yaz.WriteLine(Liste.Rows(T).Cells(0).Value)
                Yaz.WriteLine(Liste.Rows(T).Cells(1).Value)
                Yaz.WriteLine(Liste.Rows(T).Cells(2).Value)
                Yaz.WriteLine(Liste.Rows(T).Cells(3).Value)
                Yaz.WriteLine(Liste.Rows(T).Cells(4).Value)
                Yaz.WriteLine(Liste.Rows(T).Cells(5).Value)
                ' Cell 6 is saved as "....", and that text reloads into cell 6.
                Yaz.WriteLine("....")
                Yaz.WriteLine(Liste.Rows(T).Cells(7).Value)
                Yaz.WriteLine(Liste.Rows(T).Cells(11).Value)
                Yaz.WriteLine(Liste.Rows(T).Cells(14).Value)
                Yaz.WriteLine(Liste.Rows(T).Cells(15).Value)
                Yaz.WriteLine(Liste.Rows(T).Cells(16).Value)
                Yaz.WriteLine(Liste.Rows(T).Cells(17).Value)
                Yaz.WriteLine(Liste.Rows(T).Cells(18).Value)
                Yaz.WriteLine(Liste.Rows(T).Cells(19).Value)
                Yaz.WriteLine(Liste.Rows(T).Cells(20).Value)
                ' The two filler lines make each record 18 lines, which matches the reader's 18
                ' ReadLine calls.
                Yaz.WriteLine("Bos")
                Yaz.WriteLine("Bos")
            Next
            Yaz.Close()

        Catch ex As System.Exception
        End Try
        Try
            Microsoft.Win32.Registry.CurrentUser.SetValue("SetZaman", SetZaman.Text)
            ' The receive thread and the socket are torn down only after Connect has succeeded.
            If Baglandı = True Then
                th.Abort()
                Me.sender.Shutdown(System.Net.Sockets.SocketShutdown.Both)
                Me.sender.Close()

            End If
        Catch ex As Exception
        End Try
        For DecVeriset As Integer = 0 To 100
            DecVeri(DecVeriset) = Nothing
        Next

        Application.Exit()
    End Sub
    ''' <summary>
    ''' Copies the scan time of the selected row RowSayi into the array at the same index.
    ''' </summary>
    Private Sub IstasyonEkle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IstasyonEkle.Click

        TaramaZamani(RowSayi) = Liste.Rows(RowSayi).Cells(15).Value

    End Sub
    Private Sub Kaydet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Kaydet.Click
        Dim sayi As Integer

        Try
            Liste.Rows.RemoveAt(RowSayi)
            ' The later stations' scan times move up one place with their rows.
            For A As Integer = RowSayi To 1999
                TaramaZamani(A) = TaramaZamani(A + 1)
            Next
        Catch ex As Exception
            ' Removing the row fails when RowSayi does not point to an existing row, so the user
            ' is asked to click a station first.
            MsgBox("Lütfen Silmek İstadiğiniz İstasyona Tıklayın", MsgBoxStyle.Information)
        End Try
        sayi = Liste.Rows.Count
        ' The stations are renumbered from 1. For example, after deleting the second of four
        ' stations, the remaining three get 1, 2 and 3.
        For A = 0 To sayi - 2
            Liste.Rows(A).Cells("C1").Value = A + 1
        Next
    End Sub
    Private Sub Online_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Online.Click
        OnlineBas()
    End Sub
    ''' <summary>
    ''' Locks the editing controls and clears every state flag. RowDeger is set to 0, so the next
    ''' Connect reads the host from the first grid row.
    ''' </summary>
    Public Sub OnlineBas()
        IslemYapma = False
        Try

            Online.Enabled = False
            Calistirma.Text = "Online Sistem Calisiyor"
            ResButon.Enabled = False
            SifreButon.Enabled = False
            LimnigrafOku.Enabled = False
            BilgiOku.Enabled = False
            VeriOku.Enabled = False
            Limnigraf.Enabled = False
            Liste.ReadOnly = True
            SetZaman.ReadOnly = True


        Catch ex As Exception
        End Try
        Dim T As Integer
        T = 0
        Bag = False
        LimnigrafBilgi = False
        ZamanAsimis = False
        ZamanDeger = 0
        AlarmRes = False
        OnlineDatatrans = False
        Time.Enabled = False
        DataAktar = False
        Bitti = False
        ZamanAsimi.Enabled = False
        veriokut = False
        setupokut = False

        Baglandı = False
        ButonSetup = True
        ButonVeri = False
        Zaman.Enabled = True
        ZamanaGirme = True
        RowDeger = 0

    End Sub
    ''' <summary>
    ''' Puts the setup and reset flags back to their idle values and passes string flags to the
    ''' ...Set helpers. It sets setupokut to True, which makes Connect skip its first-contact step.
    ''' </summary>
    Sub Disable()
        Bag = False
        Time.Enabled = True
        CihazResetle = False
        Dim Durum As Boolean = False

        BlokVisSet("False")

        SetupKuruldu = False
        VeriOkuEnabSet("True")

        Kayitdeger = 0
        BilgiYukle = False

        ResLabelVisSet("False")
        YeniSifVisSet("False")
        YeniSifLblVisSet("False")
        ResSifreVisSet("False")

        ResButonSet("Reset")
        ResBasla = False
        ResetButon = False

        Deger = False
        AktarDurdurVisSet("False")


        BirimEnabSet("False")


        RS485EnabSet("False")


        BolenReadSet("True")
        SifYeni1 = False

        BolenReadSet("True")


        HavzaReadSet("True")


        IstasyomReadSet("True")


        OrtUrtReadSet("True")


        AralikReadSet("True")


        EselReadSet("True")


        UstAlarmReadSet("True")


        AltAlarmReadSet("True")

        HizliAlarmReadSet("True")


        SetupKur = False
        ResetButon = False
        SifYeni1 = False
        setupokut = True
        MesajSet("False")
        VeriBarSet("0")
        YukleVisSet("False")
        HamDosyaAdi1Set("False")


        TxtDosyaAdi1Set("False")


        SifreVisSet("False")


        SifreLblVisSet("False")

    End Sub
    ''' <summary>
    ''' Sends whatever msg currently holds. Errors are shown in a message box and are not passed on
    ''' to the caller.
    ''' </summary>
    Public Sub Gonder()
        Try
            sender.Send(msg)

        Catch exp As Exception
            MessageBox.Show(exp.Message)

        End Try
    End Sub
    Public Sub CAGonder()
        Try
            ' The ZamanAsimi timer is enabled only if Send returns without throwing.
            msg = System.Text.Encoding.ASCII.GetBytes("CA")
            sender.Send(msg)
            ZamanAsimi.Enabled = True
        Catch exp As Exception
            MessageBox.Show(exp.Message)
        End Try
    End Sub
    Public Sub Connect()
        ZamanaGirme = False


        ' A new socket is made on each connect, because a socket that has been closed cannot be
        ' connected again.
        sender = New System.Net.Sockets.Socket(System.Net.Sockets.AddressFamily.InterNetwork, System.Net.Sockets.SocketType.Stream, System.Net.Sockets.ProtocolType.Tcp)

        ' The host comes from column C10 of the current row, and the first resolved address is
        ' used.
        ipHostinfo = System.Net.Dns.Resolve(Liste.Rows(RowDeger).Cells("C10").Value)

        ipAdd = ipHostinfo.AddressList(0)

        remoteEP = New System.Net.IPEndPoint(ipAdd, 80)
        sender.Connect(remoteEP)
        ' On first contact the row is marked as connected, the calling thread waits 4 s, the
        ' ilkSetup timer is started at 12 s, and a carriage return is sent.
        If setupokut = False Then
            Liste.Rows(RowDeger).Cells("C16").Value = "Baglandi"
            System.Threading.Thread.Sleep(4000)
            ilkSetup.Enabled = True
            ilkSetup.Interval = 12000
            msg = System.Text.Encoding.ASCII.GetBytes(vbCr)
            Gonder()

        End If
        ' This point is reached only if sender.Connect did not throw; a failure there passes to
        ' the caller before Baglandı is set.
        Baglandı = True
        th = New System.Threading.Thread(New System.Threading.ThreadStart(AddressOf Receive))
        th.Start()

    End Sub
End Class
