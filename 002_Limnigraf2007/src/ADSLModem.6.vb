' Ends an online session: the cancel button calls OnlineSon, which puts the form's controls back
' in their offline state, clears the session flags, counters and timers, empties DecVeri and
' closes the socket held in sender.
Imports System.Net.Sockets

Partial Public Class ADSLModem
    Inherits System.Windows.Forms.Form

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OnlineIptal.Click
        OnlineSon()
    End Sub
    Sub OnlineSon()
        AlarmRes = False
        ' Errors while setting the controls are swallowed, so the flag and socket cleanup below
        ' still runs.
        Try
            Limnigraf.Enabled = True
            Calistirma.Visible = True
            Calistirma.Text = "Online Sistem Calismiyor"
            ResButon.Enabled = False
            SifreButon.Enabled = False
            LimnigrafOku.Enabled = False
            BilgiOku.Enabled = False
            VeriOku.Enabled = False
            Liste.ReadOnly = False
            Online.Enabled = True
            SetZaman.ReadOnly = False
            AlarmReset.Enabled = True
        Catch ex As Exception
        End Try

        LimnigrafBilgi = False
        Balarm = False
        ZamanAsimi.Enabled = False
        ZamanAsimis = False
        ZamanDeger = 0
        DataAktar = False
        Zaman.Enabled = False
        ZamanaGirme = True
        ButonSetup = False
        thgeldi = False
        ButonVeri = False
        ZamanDeger = 0
        veriokut = False

        ' Clears indices 0 through 100, which is 101 entries.
        For i As Integer = 0 To 100
            DecVeri(i) = Nothing
        Next

        OnlineBaglan = False
        RowDeger = 0
        Baglandı = False
        Try
            ' Shutdown has its own handler, so if it fails, Close still runs and releases the
            ' socket.
            Try
                sender.Shutdown(SocketShutdown.Both)
            Catch exShutdown As Exception
            End Try
            sender.Close()
        Catch ex As Exception
        End Try
    End Sub
End Class
