' Serves as a launcher form. Four buttons each open one modal dialog and end the whole application
' once it closes, while two others start an external program or open a PDF through the shell and
' show any start failure in a message box. The public SecimYap field is set only by the modem
' button, just before AnaSayfa1 is shown.
Imports System.IO.Path
Partial Public Class Iletisim
    Public SecimYap As String
    Private Sub USB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles USB.Click
        AnaSayfa1.ShowDialog()
        ' ShowDialog blocks until the dialog closes, so the exit runs only afterwards.
        Application.Exit()
    End Sub

    Private Sub LineModem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LineModem.Click
        SecimYap = "Modem"
        AnaSayfa1.ShowDialog()
        Application.Exit()
    End Sub


    Private Sub GSM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GSM.Click
        Try
            ' A start failure is ignored, so the ADSLModem dialog still opens.
            Process.Start("Lim IstasyonE.exe")
        Catch ex As Exception
        End Try
        ADSLModem.ShowDialog()
        Application.Exit()

    End Sub

    Private Sub GPRS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        System.Diagnostics.Process.Start("C:\Hidro 11-08\Hidro . 11-08")
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        FlashKart.ShowDialog()
        Application.Exit()
    End Sub


    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Try
            ' Relative name; a failure to start is reported to the user.
            Process.Start("Rendadex Limnigraph 5.0503.exe")
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        'open manual from programinstallation folder , Rendadex5E.pdf
        Try
            Process.Start("Rendadex5E.pdf")
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
End Class
