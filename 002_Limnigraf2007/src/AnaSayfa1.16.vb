Imports System.IO.Ports

Partial Public Class AnaSayfa1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The first click shows the old and new password boxes; the second sends "A", and
    ''' ReadTime_Tick carries on with "p1", the old password and the new-password frame.
    ''' </summary>
    Private Sub SifreButon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SifreButon.Click
        If SifYeni1 = False Then
            ResLabel.Visible = True : YeniSif.Visible = True : YenisifLbl.Visible = True : ResSifre.Visible = True
            SifreButon.Enabled = False : SifYeni1 = True
            Exit Sub
        End If
        Degistir = False
        UyanmaGonder()
    End Sub
    ''' <summary>
    ''' The first click reads the settings ("T4" with ResetButon), and the "IS" reply shows the
    ''' reset password box and sets ResBasla; the second click sends "A", answered by "r3".
    ''' </summary>
    Private Sub ResButon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResButon.Click
        If ResBasla = False Then
            If Mid(Verigec, 8, 1) = "1" Then
                If HDeger.Text = "0 Byte" Then
                Else
                    MsgBox("Limnigrafdan Bilgi Aktarımı Yapınız", MsgBoxStyle.Exclamation)
                    Exit Sub
                End If
            End If
            ResetButon = True : SetupKur = False : setupokut = False : veriokut = False : ResSifre.Text = ""
            AlarmResetle = False : SetupKuruldu = False : SifYeni1 = False : SifreButon.Enabled = True
            ResLabel.Visible = False : YeniSif.Visible = False : YenisifLbl.Visible = False : ResSifre.Visible = False
        Else
            CihazResetle = False
            ResButon.Text = "Reset" : ResLabel.Visible = False : ResSifre.Visible = False
        End If
        UyanmaGonder()
    End Sub
    ''' <summary>
    ''' Sends "A"; on "IA" ReadTime_Tick sends RH, RL or RR by AlarmTipi, and its "CA" clears the
    ''' alarm.
    ''' </summary>
    Private Sub AlarmReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AlarmReset.Click
        SifYeni1 = False : ResBasla = False : CihazResetle = False : SetupKuruldu = False : AlarmResetle = True
        UyanmaGonder()
    End Sub
    ' Sends the wake byte "A" as VeriOku_Click does, opening the port first when it is closed.
    Private Sub UyanmaGonder()
        StVeri = Nothing : I = 0 : SeriTimesay = 0
        If SerialPort.IsOpen = True Then
        Else
            portkur()
            Exit Sub
        End If
        SerialPort.Write("A")
        Timeout.Enabled = True
        ReadTime.Enabled = True
    End Sub
    Private Sub AktarDurdur_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AktarDurdur.Click
        Timeout.Enabled = False : ReadTime.Enabled = False : DataTime.Enabled = False
        Blok.Visible = False : AktarDurdur.Visible = False : Kayitdeger = 0
        veriokut = False : setupokut = True
        Veribar.Value = 0 : BilgiOku.Enabled = True : VeriOku.Enabled = True
    End Sub
    Private Sub FlashZaman_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FlashZaman.Tick
        AlarmText.Visible = Not AlarmText.Visible
    End Sub

End Class
