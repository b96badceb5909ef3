' Drives the main form's link to a limnigraph over a serial port, either for a setup read
' (LimnigrafOku_Click) or for a block-by-block data transfer (VeriOku_Click). Both start the same
' way: put the form back to a locked, read-only state, send "A" if the port is open, and start the
' Timeout and ReadTime timers. If the port is closed, they call portkur instead. The form-level
' flags setupokut and veriokut tell the two modes apart. Timeout_Tick undoes an unfinished
' exchange and returns the form to idle. The KeyPress handlers limit the settings and password
' boxes to digits.
Imports Microsoft.Win32
Imports System.Drawing.Printing
Partial Public Class AnaSayfa1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Changing the port selection first stops ReadTime, so polling does not go on under a port
    ''' name that is being replaced.
    ''' </summary>
    Private Sub PortNo_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PortNo.SelectedValueChanged
        ReadTime.Enabled = False
        ' The name is stored under the "PortNo" value at the root of HKEY_CURRENT_USER. In modem
        ' mode it is taken from ModemPort rather than PortNo, so the value always holds the port
        ' that matches the current ButonSecim choice.
        If ButonSecim = "Modem" Then
            Registry.CurrentUser.SetValue("PortNo", ModemPort.Text)
        Else
            Registry.CurrentUser.SetValue("PortNo", PortNo.Text)
        End If
    End Sub

    ''' <summary>
    ''' Runs when Timeout fires before its handler is switched off, meaning an exchange started by
    ''' LimnigrafOku_Click or VeriOku_Click did not finish in time. It restores the same locked,
    ''' idle form state that those handlers set up. It also clears both modes (veriokut False,
    ''' setupokut True) and re-enables VeriOku and BilgiOku so the user can try again.
    ''' </summary>
    Private Sub Timeout_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timeout.Tick
        Blok.Visible = False
        HataMesaj.Clear()
        Kayitdeger = 0
        BilgiYukle = False
        ResLabel.Visible = False
        SifreButon.Enabled = True
        YeniSif.Visible = False
        YenisifLbl.Visible = False
        ResSifre.Visible = False
        ResButon.Enabled = True
        ResBasla = False
        ResetButon = False
        Deger = False
        AktarDurdur.Visible = False
        UstAlarmcheck.Enabled = False
        AltAlarmCheck.Enabled = False
        HizliAlarmCheck.Enabled = False
        Birim.Enabled = False
        RS485.Enabled = False
        Bolen.ReadOnly = True
        SifYeni1 = False
        Bolge.ReadOnly = True
        Havza.ReadOnly = True
        Istasyom.ReadOnly = True
        OrtUrt.ReadOnly = True
        Aralik.ReadOnly = True
        Esel.ReadOnly = True
        UstAlarm.ReadOnly = True
        AltAlarm.ReadOnly = True
        HizAlarm.ReadOnly = True
        setupokut = True
        Mesaj.Visible = False
        Veribar.Value = 0
        Yukle.Visible = False
        HamDosyaAdi.Visible = False
        BilgiOku.Enabled = True
        TxtDosyaAdi.Visible = False
        Sifre.Visible = False
        Sifrelbl.Visible = False
        ' All three timers are stopped, Timeout included. This makes the tick fire once per failed
        ' exchange, so the error box does not appear again while it is still open.
        Timeout.Enabled = False
        ReadTime.Enabled = False
        DataTime.Enabled = False
        veriokut = False
        zamanas = True
        AktarDurdur.Visible = False
        ' SetupKuruldu is cleared, so any setup values taken from the incomplete reply no longer
        ' count as loaded.
        SetupKuruldu = False
        VeriOku.Enabled = True

        MsgBox("(" & PortNo.Text & ")  #Error06#  Incomplete data were received from Limnigraph", MsgBoxStyle.Information)

    End Sub

    ''' <summary>
    ''' Starts a setup read. Earlier reset, password and edit states are dropped, and every settings
    ''' field is locked read-only again until new data arrives.
    ''' </summary>
    Private Sub LimnigrafOku_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LimnigrafOku.Click

        Blok.Visible = False
        HataMesaj.Clear()
        ' ModemZaman is a text box, so the number 120 is turned into the string "120" when it is
        ' assigned.
        ModemZaman.Text = 120
        VeriOku.Enabled = True
        CihazResetle = False
        Kayitdeger = 0
        BilgiYukle = False
        ResLabel.Visible = False
        SifreButon.Enabled = True
        YeniSif.Visible = False
        YenisifLbl.Visible = False
        ResSifre.Visible = False
        ResButon.Enabled = True
        ResBasla = False
        ResetButon = False
        Deger = False
        AktarDurdur.Visible = False
        UstAlarmcheck.Enabled = False
        AltAlarmCheck.Enabled = False
        HizliAlarmCheck.Enabled = False
        Birim.Enabled = False
        RS485.Enabled = False
        Bolen.ReadOnly = True
        SifYeni1 = False
        Bolge.ReadOnly = True
        Havza.ReadOnly = True
        Istasyom.ReadOnly = True
        OrtUrt.ReadOnly = True
        Aralik.ReadOnly = True
        Esel.ReadOnly = True
        UstAlarm.ReadOnly = True
        AltAlarm.ReadOnly = True
        HizAlarm.ReadOnly = True
        DataTime.Enabled = False
        ' setupokut True, together with veriokut not being set here, marks this exchange as a
        ' setup read rather than the data transfer that VeriOku_Click starts.
        setupokut = True
        Mesaj.Visible = False
        Veribar.Value = 0
        Yukle.Visible = False
        HamDosyaAdi.Visible = False
        BilgiOku.Enabled = True
        TxtDosyaAdi.Visible = False
        Sifre.Visible = False
        Sifrelbl.Visible = False

        ' "A" is written only when the port is already open. The timers then wait for the reply,
        ' and Timeout turns an incomplete reply into the #Error06# message.
        If SerialPort.IsOpen Then
            SerialPort.Write("A")
            Timeout.Enabled = True
            ReadTime.Enabled = True
        Else
            ' When the port is closed, every timer is stopped and veriokut is cleared before
            ' portkur is called, so nothing goes on polling a closed port.
            Timeout.Enabled = False
            ReadTime.Enabled = False
            DataTime.Enabled = False
            veriokut = False
            portkur()
        End If

    End Sub

    ''' <summary>
    ''' Selecting the whole text on entry lets a typed digit replace the old value at once, instead
    ''' of being added to it.
    ''' </summary>
    Private Sub Bolge_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Bolge.Enter
        Bolge.SelectAll()
    End Sub

    ''' <summary>
    ''' Lets through only the digits '0' to '9' and backspace (ChrW(8)). For example '7' is kept,
    ''' while 'a', '-' or '.' are dropped by setting e.Handled. Escape (ChrW(27)) is dropped too,
    ''' and it also selects the whole field so the next digits overwrite it. The same filter is
    ''' repeated for each numeric field below.
    ''' </summary>
    Private Sub Bolge_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Bolge.KeyPress
        If e.KeyChar < "0" Or e.KeyChar > "9" Then
            If e.KeyChar <> Microsoft.VisualBasic.ChrW(8) Then
                e.Handled = True
                If e.KeyChar = Microsoft.VisualBasic.ChrW(27) Then
                    Bolge.Focus()
                    Bolge.SelectAll()
                End If
            End If
        End If
    End Sub

    Private Sub Havza_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Havza.KeyPress
        If e.KeyChar < "0" Or e.KeyChar > "9" Then
            If e.KeyChar <> Microsoft.VisualBasic.ChrW(8) Then
                e.Handled = True
                If e.KeyChar = Microsoft.VisualBasic.ChrW(27) Then
                    Havza.Focus()
                    Havza.SelectAll()
                End If
            End If
        End If
    End Sub

    Private Sub Istasyom_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Istasyom.KeyPress
        If e.KeyChar < "0" Or e.KeyChar > "9" Then
            If e.KeyChar <> Microsoft.VisualBasic.ChrW(8) Then
                e.Handled = True
                If e.KeyChar = Microsoft.VisualBasic.ChrW(27) Then
                    Istasyom.Focus()
                    Istasyom.SelectAll()
                End If
            End If
        End If
    End Sub

    Private Sub OrtUrt_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles OrtUrt.KeyPress
        If e.KeyChar < "0" Or e.KeyChar > "9" Then
            If e.KeyChar <> Microsoft.VisualBasic.ChrW(8) Then
                e.Handled = True
                If e.KeyChar = Microsoft.VisualBasic.ChrW(27) Then
                    OrtUrt.Focus()
                    OrtUrt.SelectAll()
                End If
            End If
        End If
    End Sub

    Private Sub Aralik_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Aralik.KeyPress
        If e.KeyChar < "0" Or e.KeyChar > "9" Then
            If e.KeyChar <> Microsoft.VisualBasic.ChrW(8) Then
                e.Handled = True
                If e.KeyChar = Microsoft.VisualBasic.ChrW(27) Then
                    Aralik.Focus()
                    Aralik.SelectAll()
                End If
            End If
        End If
    End Sub

    Private Sub Esel_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Esel.KeyPress
        If e.KeyChar < "0" Or e.KeyChar > "9" Then
            If e.KeyChar <> Microsoft.VisualBasic.ChrW(8) Then
                e.Handled = True
                If e.KeyChar = Microsoft.VisualBasic.ChrW(27) Then
                    Esel.Focus()
                    Esel.SelectAll()
                End If
            End If
        End If
    End Sub

    Private Sub UstAlarm_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles UstAlarm.KeyPress
        If e.KeyChar < "0" Or e.KeyChar > "9" Then
            If e.KeyChar <> Microsoft.VisualBasic.ChrW(8) Then
                e.Handled = True
                If e.KeyChar = Microsoft.VisualBasic.ChrW(27) Then
                    UstAlarm.Focus()
                    UstAlarm.SelectAll()
                End If
            End If
        End If
    End Sub

    Private Sub AltAlarm_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles AltAlarm.KeyPress
        If e.KeyChar < "0" Or e.KeyChar > "9" Then
            If e.KeyChar <> Microsoft.VisualBasic.ChrW(8) Then
                e.Handled = True
                If e.KeyChar = Microsoft.VisualBasic.ChrW(27) Then
                    AltAlarm.Focus()
                    AltAlarm.SelectAll()
                End If
            End If
        End If
    End Sub

    Private Sub HizAlarm_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles HizAlarm.KeyPress
        If e.KeyChar < "0" Or e.KeyChar > "9" Then
            If e.KeyChar <> Microsoft.VisualBasic.ChrW(8) Then
                e.Handled = True
                If e.KeyChar = Microsoft.VisualBasic.ChrW(27) Then
                    HizAlarm.Focus()
                    HizAlarm.SelectAll()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Uses the same digit-only filter as the settings fields. In addition, every key press, even
    ''' one that is dropped, re-enables SifreButon.
    ''' </summary>
    Private Sub ResSifre_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ResSifre.KeyPress
        If e.KeyChar < "0" Or e.KeyChar > "9" Then
            If e.KeyChar <> Microsoft.VisualBasic.ChrW(8) Then
                e.Handled = True
                If e.KeyChar = Microsoft.VisualBasic.ChrW(27) Then
                    ResSifre.Focus()
                    ResSifre.SelectAll()
                End If
            End If
        End If
        SifreButon.Enabled = True
    End Sub


    ''' <summary>
    ''' Starts a block-by-block data transfer. The counters start at zero (Datasayisi, VeriBardeger,
    ''' Kayitdeger) and the block number starts at 1. For example the Blok label first shows "1.
    ''' Block" and the progress bar starts from 0.
    ''' </summary>
    Private Sub VeriOku_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VeriOku.Click
        SifreButon.Enabled = True
        VeriReset = False
        Datasayisi = 0
        BlokSay = 1
        SifYeni1 = False
        ModemZaman.Text = 120
        ResLabel.Visible = False
        CihazResetle = False
        ResBasla = False
        ResSifre.Visible = False
        YeniSif.Visible = False
        YenisifLbl.Visible = False
        ResetButon = False
        ResButon.Enabled = True
        Kayitdeger = 0
        Deger = False
        ' VeriOku stays disabled during the transfer so a second transfer cannot start over it.
        ' Here it is re-enabled by Timeout_Tick, and LimnigrafOku_Click re-enables it too.
        ' AktarDurdur is shown so the user has a way to stop the transfer.
        VeriOku.Enabled = False
        Blok.Text = BlokSay & ". Block"
        Blok.Visible = True
        AktarDurdur.Visible = True
        UstAlarmcheck.Enabled = False
        AltAlarmCheck.Enabled = False
        HizliAlarmCheck.Enabled = False
        Birim.Enabled = False
        RS485.Enabled = False
        Bolen.ReadOnly = True
        Bolge.ReadOnly = True
        Havza.ReadOnly = True
        Istasyom.ReadOnly = True
        OrtUrt.ReadOnly = True
        Aralik.ReadOnly = True
        Esel.ReadOnly = True
        UstAlarm.ReadOnly = True
        AltAlarm.ReadOnly = True
        HizAlarm.ReadOnly = True
        ' veriokut True and setupokut False switch the form into data-transfer mode. Apart from
        ' the counters reset above, these flags are what separate this exchange from the setup
        ' read.
        veriokut = True
        Veribar.Value = 0
        Yukle.Visible = False
        Mesaj.Visible = False
        HamDosyaAdi.Visible = False
        TxtDosyaAdi.Visible = False
        BilgiOku.Enabled = True
        Sifre.Visible = False
        Sifrelbl.Visible = False
        VeriBardeger = 0
        setupokut = False

        ' The same "A" command as in LimnigrafOku_Click is sent, with the same timers. If the port
        ' is closed, only portkur is called. Unlike in LimnigrafOku_Click, the timers and veriokut
        ' are left as they are, and VeriOku stays disabled.
        If SerialPort.IsOpen Then
            SerialPort.Write("A")
            Timeout.Enabled = True
            ReadTime.Enabled = True
        Else
            portkur()
        End If

    End Sub

End Class
