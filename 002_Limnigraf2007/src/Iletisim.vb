''' <summary>
''' Acts as a launcher form: the connection buttons each open one modal form and close the whole
''' application once that form is dismissed. The remaining buttons start an external program or
''' document and leave the launcher open. Only the line-modem choice sets SecimYap.
''' </summary>
Public Class Iletisim

    ''' <summary>
    ''' Set to "Modem" by the line-modem button; the USB path leaves it unchanged, so it keeps any
    ''' earlier value or Nothing.
    ''' </summary>
    Public SecimYap As String

    Private Sub USB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles USB.Click
        AnaSayfa1.ShowDialog()
        Application.Exit()
    End Sub
    Private Sub LineModem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LineModem.Click
        SecimYap = "Modem"
        AnaSayfa1.ShowDialog()
        Application.Exit()
    End Sub
    Private Sub GSM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GSM.Click
        Try
            ' Launch failures are ignored here, so ADSLModem opens whether or not the executable
            ' started.
            Process.Start("Lim Istasyon.exe")
        Catch ex As Exception
        End Try

        ADSLModem.ShowDialog()
        Application.Exit()
    End Sub
    Private Sub GPRS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Process.Start("C:\Hidro 11-08\Hidro . 11-08")
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        FlashKart.ShowDialog()
        Application.Exit()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Launch errors are reported to the user with a message.
        Try
            Process.Start("Rendadex Limnigraph 5.0503.exe")
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Try
            Process.Start("Rendadex5.pdf")
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
End Class
