' Runs the main form's serial-port controls for reading the device. These cover choosing and
' saving the port, starting a settings read or a data read, handling a device that never answers,
' and limiting the settings text boxes to digits. Both read buttons reset the same shared form
' fields, hide or lock the editable settings, and check SerialPort. If the port is closed they
' call portkur; if it is open they write the single character "A" and start the Timeout and
' ReadTime timers. When Timeout_Tick fires it rolls that state back and reports the failure. The
' two read paths differ mainly in the flags they leave set: setupokut for a settings read, and
' veriokut plus a block counter for a data read.
Imports System.Runtime.CompilerServices
Imports System.IO.Ports
Imports Microsoft.Win32
Imports System.Threading
Imports System.Data.OleDb


Partial Public Class AnaSayfa1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saves the chosen port name so it can be read back later; changing the port also halts any
    ''' polling that is still in progress.
    ''' </summary>
    Private Sub PortNo_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PortNo.SelectedValueChanged
        ' Stops ReadTime so a read started on the old port does not keep being polled after the
        ' selection changes.
        ReadTime.Enabled = False
        ' In modem mode the value written is the modem port's text, not the PortNo selection, even
        ' though it is the PortNo selection change that triggers it. Both cases write the same
        ' value name directly under HKEY_CURRENT_USER.
        If ButonSecim = "Modem" Then Registry.CurrentUser.SetValue("PortNo", ModemPort.Text) Else Registry.CurrentUser.SetValue("PortNo", PortNo.Text)
    End Sub
    ''' <summary>
    ''' Fires when the device has not answered a request within the Timeout interval. It puts the
    ''' form back in its idle state, with the settings locked and both read buttons usable, and then
    ''' warns the user.
    ''' </summary>
    Private Sub Timeout_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timeout.Tick
        Blok.Visible = False
        HataMesaj.Clear()
        Kayitdeger = 0 : BilgiYukle = False
        ResLabel.Visible = False : SifreButon.Enabled = True
        YeniSif.Visible = False : YenisifLbl.Visible = False : ResSifre.Visible = False
        ResButon.Enabled = True : ResBasla = False : ResetButon = False : Deger = False
        AktarDurdur.Visible = False : UstAlarmcheck.Enabled = False : AltAlarmCheck.Enabled = False : HizliAlarmCheck.Enabled = False
        Birim.Enabled = False : RS485.Enabled = False : Bolen.ReadOnly = True
        SifYeni1 = False : Bolge.ReadOnly = True : Havza.ReadOnly = True : Istasyom.ReadOnly = True : OrtUrt.ReadOnly = True
        Aralik.ReadOnly = True : Esel.ReadOnly = True
        UstAlarm.ReadOnly = True : AltAlarm.ReadOnly = True : HizAlarm.ReadOnly = True
        setupokut = True
        Mesaj.Visible = False : Veribar.Value = 0 : Yukle.Visible = False
        HamDosyaAdi.Visible = False : BilgiOku.Enabled = True : TxtDosyaAdi.Visible = False : Sifre.Visible = False
        Sifrelbl.Visible = False
        ' Disables Timeout itself along with ReadTime and DataTime, so each request raises this
        ' warning at most once.
        Timeout.Enabled = False : ReadTime.Enabled = False : DataTime.Enabled = False
        veriokut = False : zamanas = True : AktarDurdur.Visible = False : SetupKuruldu = False
        VeriOku.Enabled = True
        ' The message includes the current PortNo text so the user can see which port got no
        ' reply; MsgBox blocks until it is dismissed.
        MsgBox("(" & PortNo.Text & ")  Limnigrafdan Bilgi Gelmedi #HATA03#", vbExclamation)
    End Sub
    ''' <summary>
    ''' Starts a settings read. It clears the previous session's counters and edit state, then sends
    ''' the request character if the port is already open.
    ''' </summary>
    Private Sub LimnigrafOku_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LimnigrafOku.Click
        Blok.Visible = False
        HataMesaj.Clear()
        ' ModemZaman is given the text "120" by implicit conversion, the same value VeriOku_Click
        ' sets.
        StVeri = Nothing : I = 0 : SeriTimesay = 0 : ModemZaman.Text = 120 : VeriOku.Enabled = True
        CihazResetle = False
        Kayitdeger = 0 : BilgiYukle = False
        ResLabel.Visible = False : SifreButon.Enabled = True
        YeniSif.Visible = False : YenisifLbl.Visible = False : ResSifre.Visible = False
        ResButon.Enabled = True : ResBasla = False : ResetButon = False : Deger = False
        AktarDurdur.Visible = False : UstAlarmcheck.Enabled = False : AltAlarmCheck.Enabled = False : HizliAlarmCheck.Enabled = False
        Birim.Enabled = False : RS485.Enabled = False : Bolen.ReadOnly = True
        SifYeni1 = False : Bolge.ReadOnly = True : Havza.ReadOnly = True : Istasyom.ReadOnly = True : OrtUrt.ReadOnly = True
        Aralik.ReadOnly = True : Esel.ReadOnly = True
        UstAlarm.ReadOnly = True : AltAlarm.ReadOnly = True : HizAlarm.ReadOnly = True
        DataTime.Enabled = False
        setupokut = True
        Mesaj.Visible = False : Veribar.Value = 0 : Yukle.Visible = False
        HamDosyaAdi.Visible = False : BilgiOku.Enabled = True : TxtDosyaAdi.Visible = False : Sifre.Visible = False
        Sifrelbl.Visible = False
        ' When the port is closed, no request is sent on this click. The timers are stopped and
        ' portkur is called instead, so the user has to click again once the port is open.
        If SerialPort.IsOpen = True Then
        Else
            Timeout.Enabled = False : ReadTime.Enabled = False : DataTime.Enabled = False
            veriokut = False
            portkur()
            Exit Sub
        End If
        DataTime.Enabled = False
        ' The command is written before the timers are enabled, so the Timeout interval is
        ' measured from the moment the request goes out.
        SerialPort.Write("A")
        Timeout.Enabled = True
        ReadTime.Enabled = True
    End Sub
    ''' <summary>
    ''' Selects the whole text on entry, so typing replaces the old value rather than adding to it.
    ''' </summary>
    Private Sub Bolge_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Bolge.Enter
        Bolge.SelectAll()
    End Sub
    ''' <summary>
    ''' Accepts only the digits 0–9 and backspace (Chr(8)). For example, "7" is inserted, "a" or "-"
    ''' is discarded through e.Handled, and backspace still deletes. The same rule blocks other
    ''' control characters such as Ctrl+V (Chr(22)).
    ''' </summary>
    Private Sub Bolge_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Bolge.KeyPress
        If (e.KeyChar < "0" Or e.KeyChar > "9") Then
            If e.KeyChar <> Chr(8) Then
                e.Handled = True
                ' Escape (Chr(27)) is also discarded, but it re-selects the whole field so the
                ' next digit overwrites it.
                If e.KeyChar = Chr(27) Then
                    Bolge.Focus() : Bolge.SelectAll()
                End If
                Exit Sub
            End If
        Else
        End If
    End Sub
    ''' <summary>
    ''' Same digits-and-backspace filter as Bolge_KeyPress, applied to Havza.
    ''' </summary>
    Private Sub Havza_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Havza.KeyPress
        If (e.KeyChar < "0" Or e.KeyChar > "9") Then
            If e.KeyChar <> Chr(8) Then
                e.Handled = True
                If e.KeyChar = Chr(27) Then
                    Havza.Focus() : Havza.SelectAll()
                End If
                Exit Sub
            End If
        Else

        End If
    End Sub
    ''' <summary>
    ''' Same filter applied to Istasyom.
    ''' </summary>
    Private Sub Istasyom_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Istasyom.KeyPress
        If (e.KeyChar < "0" Or e.KeyChar > "9") Then
            If e.KeyChar <> Chr(8) Then
                e.Handled = True
                If e.KeyChar = Chr(27) Then
                    Istasyom.Focus() : Istasyom.SelectAll()
                End If
                Exit Sub
            End If
        Else

        End If
    End Sub
    Private Sub OrtUrt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles OrtUrt.KeyPress
        If (e.KeyChar < "0" Or e.KeyChar > "9") Then
            If e.KeyChar <> Chr(8) Then
                e.Handled = True
                If e.KeyChar = Chr(27) Then
                    OrtUrt.Focus() : OrtUrt.SelectAll()
                End If
                Exit Sub
            End If
        Else

        End If
    End Sub
    Private Sub Aralik_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Aralik.KeyPress
        If (e.KeyChar < "0" Or e.KeyChar > "9") Then
            If e.KeyChar <> Chr(8) Then
                e.Handled = True
                If e.KeyChar = Chr(27) Then
                    Aralik.Focus() : Aralik.SelectAll()
                End If
                Exit Sub
            End If
        Else

        End If
    End Sub
    Private Sub Esel_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Esel.KeyPress
        If (e.KeyChar < "0" Or e.KeyChar > "9") Then
            If e.KeyChar <> Chr(8) Then
                e.Handled = True
                If e.KeyChar = Chr(27) Then
                    Esel.Focus() : Esel.SelectAll()
                End If
                Exit Sub
            End If
        Else

        End If
    End Sub
    ''' <summary>
    ''' Same filter applied to the upper alarm field; AltAlarm and HizAlarm below repeat it
    ''' unchanged.
    ''' </summary>
    Private Sub UstAlarm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles UstAlarm.KeyPress
        If (e.KeyChar < "0" Or e.KeyChar > "9") Then
            If e.KeyChar <> Chr(8) Then
                e.Handled = True
                If e.KeyChar = Chr(27) Then
                    UstAlarm.Focus() : UstAlarm.SelectAll()
                End If
                Exit Sub
            End If
        Else

        End If
    End Sub
    Private Sub AltAlarm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles AltAlarm.KeyPress
        If (e.KeyChar < "0" Or e.KeyChar > "9") Then
            If e.KeyChar <> Chr(8) Then
                e.Handled = True
                If e.KeyChar = Chr(27) Then
                    AltAlarm.Focus() : AltAlarm.SelectAll()
                End If
                Exit Sub
            End If
        Else

        End If
    End Sub
    Private Sub HizAlarm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles HizAlarm.KeyPress
        If (e.KeyChar < "0" Or e.KeyChar > "9") Then
            If e.KeyChar <> Chr(8) Then
                e.Handled = True
                If e.KeyChar = Chr(27) Then
                    HizAlarm.Focus() : HizAlarm.SelectAll()
                End If
                Exit Sub
            End If
        Else

        End If
    End Sub
    ''' <summary>
    ''' Same digit filter as the other fields, but without an early exit, so the line after the If
    ''' runs for every key.
    ''' </summary>
    Private Sub ResSifre_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ResSifre.KeyPress
        If (e.KeyChar < "0" Or e.KeyChar > "9") Then
            If e.KeyChar <> Chr(8) Then
                e.Handled = True
                If e.KeyChar = Chr(27) Then
                    ResSifre.Focus() : ResSifre.SelectAll()
                End If
            End If
        Else

        End If
        ' Re-enables SifreButon on each key press, rejected ones included, so any typing in this
        ' box makes the button clickable again.
        SifreButon.Enabled = True
    End Sub
    Private Sub YeniSif_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles YeniSif.KeyPress
        If (e.KeyChar < "0" Or e.KeyChar > "9") Then
            If e.KeyChar <> Chr(8) Then
                e.Handled = True
                If e.KeyChar = Chr(27) Then
                    YeniSif.Focus() : YeniSif.SelectAll()
                End If
                Exit Sub
            End If
        Else

        End If
    End Sub
    ''' <summary>
    ''' Same digit filter applied to Bolen.
    ''' </summary>
    Private Sub Bolen_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Bolen.KeyPress
        If (e.KeyChar < "0" Or e.KeyChar > "9") Then
            If e.KeyChar <> Chr(8) Then
                e.Handled = True
                If e.KeyChar = Chr(27) Then
                    Bolen.Focus() : Bolen.SelectAll()
                End If
                Exit Sub
            End If
        Else

        End If
    End Sub
    ''' <summary>
    ''' Starts a data read. It resets the transfer counters, shows the block indicator and the stop
    ''' control, locks every settings field, and sends the request character.
    ''' </summary>
    Private Sub VeriOku_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VeriOku.Click
        ' Resetting Datasayisi to 0 and BlokSay to 1 makes each click start a fresh transfer
        ' numbered from the first block.
        SifreButon.Enabled = True : StVeri = Nothing : I = 0 : SeriTimesay = 0 : VeriReset = False : Datasayisi = 0 : BlokSay = 1
        SifYeni1 = False : ModemZaman.Text = 120
        ResLabel.Visible = False
        CihazResetle = False : ResBasla = False : ResSifre.Visible = False : YeniSif.Visible = False : YenisifLbl.Visible = False
        ResetButon = False : ResButon.Enabled = True
        Kayitdeger = 0 : Deger = False : VeriOku.Enabled = False
        ' Produces a label such as "1. Blok" from the counter just reset.
        Blok.Text = BlokSay & ". Blok" : Blok.Visible = True : AktarDurdur.Visible = True
        UstAlarmcheck.Enabled = False : AltAlarmCheck.Enabled = False : HizliAlarmCheck.Enabled = False
        Birim.Enabled = False : RS485.Enabled = False : Bolen.ReadOnly = True
        Bolge.ReadOnly = True : Havza.ReadOnly = True : Istasyom.ReadOnly = True : OrtUrt.ReadOnly = True
        Aralik.ReadOnly = True : Esel.ReadOnly = True
        UstAlarm.ReadOnly = True : AltAlarm.ReadOnly = True : HizAlarm.ReadOnly = True
        veriokut = True
        Veribar.Value = 0 : Yukle.Visible = False : Mesaj.Visible = False : HamDosyaAdi.Visible = False : TxtDosyaAdi.Visible = False
        BilgiOku.Enabled = True : Sifre.Visible = False : Sifrelbl.Visible = False
        ' Clearing setupokut while veriokut is True marks this as a data read; LimnigrafOku_Click
        ' sets setupokut True instead.
        VeriBardeger = 0 : setupokut = False
        ' Same open check as LimnigrafOku_Click. With the port closed, portkur runs and nothing is
        ' sent, and VeriOku stays disabled from the line above.
        If SerialPort.IsOpen = True Then
        Else
            portkur()
            Exit Sub
        End If
        ' Sends the same "A" request as the settings read, so the flags set above are what tell
        ' the two reads apart.
        SerialPort.Write("A")
        Timeout.Enabled = True
        ReadTime.Enabled = True
    End Sub

End Class
