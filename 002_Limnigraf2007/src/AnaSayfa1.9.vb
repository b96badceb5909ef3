' Handles two controls on the form: a key filter for the Sifre entry box, and a click handler for
' BilgiOku that resets shared flags and timers. If the serial port is open, that handler sends a
' request over it; if not, it calls portkur.
Imports System.Threading
Imports System.IO.Ports
Imports System.ComponentModel


Partial Public Class AnaSayfa1
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "

#Region "Nesne Tanımları"
#End Region

#End Region

#Region " Windows Form Designer generated code "

#End Region

    Private Sub Sifre_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Sifre.KeyPress
        ' Any key outside '0' to '9', other than Backspace, is swallowed by setting e.Handled, so
        ' only digits reach Sifre; Escape also reselects the whole entry.
        If e.KeyChar < "0" Or e.KeyChar > "9" Then
            If e.KeyChar <> ControlChars.Back Then
                e.Handled = True
                If e.KeyChar = Chr(27) Then
                    Sifre.Focus()
                    Sifre.SelectAll()
                End If
            End If
        End If

        ' This runs on every key press, including rejected keys.
        Yukle.Enabled = True

    End Sub


    Private Sub BilgiOku_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BilgiOku.Click
        ModemZaman.Text = 120
        StVeri = Nothing
        I = 0
        SeriTimesay = 0

        ' When the eighth character of Verigec is "1" and HDeger shows anything other than "0
        ' Byte", the timers are stopped and the click is refused.
        If Mid(Verigec, 8, 1) = "1" Then
            If HDeger.Text = "0 Byte" Then

            Else
                Timeout.Enabled = False
                ReadTime.Enabled = False
                MsgBox("Limnigrafdan Bilgi Aktarımı Yapınız", MsgBoxStyle.Exclamation)
                Exit Sub
            End If

        End If

        BilgiYukle = True
        SifYeni1 = False
        SifreButon.Enabled = True
        CihazResetle = False
        VeriOku.Enabled = True

        ResLabel.Visible = False
        ResSifre.Visible = False
        YeniSif.Visible = False
        HataMesaj.Clear()
        YenisifLbl.Visible = False
        ResButon.Enabled = True
        ResetButon = False

        SetupKuruldu = False
        AktarDurdur.Visible = False

        VeriOku.Enabled = True
        Kayitdeger = 0

        ResBasla = False
        Deger = False
        ReadTime.Enabled = True
        setupokut = True

        Blok.Visible = False


        Sifre.SelectAll()
        ' With the port open, "C" is written and BilgiOku stays disabled until something else
        ' re-enables it.
        If SerialPort.IsOpen = True Then
            SerialPort.Write("C")
            BilgiOku.Enabled = False
        Else
            Timeout.Enabled = False
            ReadTime.Enabled = True
            DataTime.Enabled = False
            veriokut = False
            Call portkur()
        End If

    End Sub

End Class
