' Validates the setup fields on a form and then starts a serial-port exchange. It also rolls a
' stored day, month and two-digit year forward when the day has overflowed, and saves one menu
' toggle to the current user's registry. The day, month and year values and the flags eksicek,
' BaglanKopar and SetupKur are form-level state shared with the rest of the class. Yukle_Click
' runs every field check, locks the inputs, writes "1" to SerialPort and starts the Timeout and
' ReadTime timers.
Imports System.IO.Ports
Imports System.Threading
Imports Microsoft.Win32
Partial Public Class AnaSayfa1
    Inherits System.Windows.Forms.Form

#Region "Shared Function"

    ''' <summary>
    ''' Pads KurGun, KurAy and KurYil to two characters, then moves an overflowed day to the 1st of
    ''' the next month, or of the next year after December. The comparisons against numbers rely on
    ''' implicit conversion of the padded text.
    ''' </summary>
    Private Sub GunHesabi()
        If Len(KurGun) = 1 Then KurGun = "0" & KurGun
        If Len(KurAy) = 1 Then KurAy = "0" & KurAy
        If Len(KurYil) = 1 Then KurYil = "0" & KurYil

        ' In February, day 30 always rolls to the 1st of month 3. Day 29 stays only when the
        ' padded year is one of the listed values, which are the multiples of four from 08 to 72.
        ' For example, 29/02/09 becomes 01/3/09.
        If KurAy = "02" Then

            If KurGun = 30 Then
                KurGun = "01"
                KurAy = Val(KurAy) + Val(1)
            End If

            If KurGun = 29 Then

                ' The year "08" is matched as text because padding gives it a leading zero; the
                ' other years compare numerically.
                If KurYil = "08" Or KurYil = 12 Or KurYil = 16 Or KurYil = 20 Or KurYil = 24 Or KurYil = 28 Or KurYil = 32 Or KurYil = 36 Or KurYil = 40 Or KurYil = 44 Or KurYil = 48 Or KurYil = 52 Or KurYil = 56 Or KurYil = 60 Or KurYil = 64 Or KurYil = 68 Or KurYil = 72 Then
                    KurGun = 29
                Else
                    KurGun = "01"
                    KurAy = Val(KurAy) + Val(1)
                End If
            End If

        End If

        ' Day 31 stays in months 01, 03, 05, 07, 08, 10 and 12. In any other month, February
        ' included, it becomes day 01 of the next month.
        If KurGun = 31 Then

            If KurAy = "01" Or KurAy = "03" Or KurAy = "05" Or KurAy = "07" Or KurAy = "08" Or KurAy = 10 Or KurAy = 12 Then
                KurGun = 31
            Else
                ' Incremented values are not re-padded, so month 04 becomes 5 rather than 05.
                KurAy = Val(KurAy) + Val(1)
                KurGun = "01"

            End If
        End If

        ' From December, day 32 wraps to 01/01 of the next year, so 32/12/09 becomes 01/01/10. In
        ' other months it moves to the 1st of the next month.
        If KurGun = 32 Then

            If KurAy = 12 Then
                KurGun = "01"
                KurAy = "01"
                KurYil = Val(KurYil) + Val(1)
            Else
                KurAy = Val(KurAy) + Val(1)
                KurGun = "01"
            End If
        End If

    End Sub
#End Region


    Private Sub Cikis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cikis.Click
        BaglanKopar = 0
        System.Windows.Forms.Application.Exit()
    End Sub

    Private Sub EksiSeviye_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EksiSeviye.Click

        ' Toggles eksicek, and eksicek rather than the control decides the next toggle. The
        ' checked state is shown as Indeterminate.
        If eksicek = False Then
            EksiSeviye.Checked = True
            EksiSeviye.CheckState = CheckState.Indeterminate
            eksicek = True
        Else
            EksiSeviye.Checked = False
            EksiSeviye.CheckState = CheckState.Unchecked
            eksicek = False
        End If
        ' Stores the Boolean under "EksiCheck" directly in HKEY_CURRENT_USER, so the choice is
        ' kept per user.
        Registry.CurrentUser.SetValue("EksiCheck", EksiSeviye.Checked)
    End Sub

    Private Sub Yukle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Yukle.Click
        ' Clears earlier error markers. Every check below runs and sets its own marker and
        ' kontrol, so all bad fields are flagged at once.
        HataMesaj.Clear()
        AktarDurdur.Visible = False
        VeriOku.Enabled = True
        Dim Ortak As String
        Dim kontrol As Boolean = False

        If Val(Bolge.Text) > Val(255) Or Val(Bolge.Text) < Val(1) Then
            HataMesaj.SetError(Bolge, "Enter a Number Between 1 to 255")
            kontrol = True
        End If

        If Val(Havza.Text) > Val(255) Or Val(Havza.Text) < Val(1) Then
            HataMesaj.SetError(Havza, "Enter a Number Between 1 to 255")
            kontrol = True
        End If

        If Val(Istasyom.Text) > Val(65535) Or Val(Istasyom.Text) < Val(1) Then
            HataMesaj.SetError(Istasyom, "Enter a Number Between 1 to 65535")
            kontrol = True
        End If

        ' Esel accepts 0, unlike Istasyom. Val returns 0 for empty or non-numeric text, so a blank
        ' field fails any range that starts at 1.
        If Val(Esel.Text) > Val(65535) Then
            HataMesaj.SetError(Esel, "Enter a Number Between 0 to 65535")
            kontrol = True
        End If

        If RS485.Text = "Açık" Then

            If Val(Bolen.Text) > Val(65) Then
                HataMesaj.SetError(Bolen, "Enter a Number Between 1 to 65")
                kontrol = True
            End If

        End If

        If UstAlarmcheck.Checked = True Then

            ' The alarm limits are checked against the entered Esel value: the upper limit must
            ' not be below it, and the lower limit must not be above it.
            If Val(UstAlarm.Text) < Val(Esel.Text) Then
                HataMesaj.SetError(UstAlarm, "The Number must greater than instant eshel")
                kontrol = True
            End If

        End If

        If UstAlarmcheck.Checked = True Then

            If Val(UstAlarm.Text) > Val(65535) Then
                HataMesaj.SetError(UstAlarm, "Enter a Number Between 1 to 65535")
                kontrol = True
            End If

        End If

        If AltAlarmCheck.Checked = True Then

            If Val(AltAlarm.Text) > Val(Esel.Text) Then
                HataMesaj.SetError(AltAlarm, "The Number must be smaller than instant eshel")
                kontrol = True
            End If

        End If

        If AltAlarmCheck.Checked = True Then

            If Val(AltAlarm.Text) > Val(65535) Then
                HataMesaj.SetError(AltAlarm, "Enter a Number Between 1 to 65535")
                kontrol = True
            End If

        End If

        If HizliAlarmCheck.Checked = True Then

            If Val(HizAlarm.Text) > Val(65535) Then
                HataMesaj.SetError(HizAlarm, "Enter a Number Between 1 to 65535")
                kontrol = True
            End If

        End If


        If Val(OrtUrt.Text) = Val(0) Or OrtUrt.Text = "" Then
            HataMesaj.SetError(OrtUrt, "Enter a Number Between 1 to 255")
            kontrol = True
        End If

        If Val(Aralik.Text) = Val(0) Or Aralik.Text = "" Then
            HataMesaj.SetError(Aralik, "Enter a Number Between 1 to 255")
            kontrol = True
        End If

        ' Ortak holds text: first the product, then 1440 divided by it. OrtUrt 5 with Aralik 3
        ' gives 15 and then "96", which passes. OrtUrt 7 with Aralik 1 gives 205.714..., whose
        ' text is longer than four characters, so the check fails.
        Ortak = Val(OrtUrt.Text) * Val(Aralik.Text)
        Ortak = Val(1440) / (Val(Ortak))

        ' A whole quotient of 1440 has at most four characters and leaves no remainder, so a longer
        ' text or a remainder marks a fraction.
        If Len(Ortak) > 4 Or Val(1440) Mod (Val(OrtUrt.Text) * Val(Aralik.Text)) <> 0 Then
            HataMesaj.SetError(Aralik, "Multiple of MWBI and interval must be dividable to 1440")
            HataMesaj.SetError(OrtUrt, "Multiple of MWBI and interval must be dividable to 1440")
            kontrol = True
        End If


        ' Leaves before touching the port if any check failed.
        If kontrol = True Then
            Exit Sub
        End If


        ' Locks every setup field so the validated values cannot change while the exchange runs.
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

        Dim ex As Exception

        Try
            ' The timers and SetupKur are set only after the write succeeds. If the write throws,
            ' all three timers are stopped.
            SerialPort.Write("1")
            Timeout.Enabled = True
            ReadTime.Enabled = True
            SetupKur = True
        Catch ex
            Timeout.Enabled = False
            ReadTime.Enabled = False
            DataTime.Enabled = False
            MsgBox("#Error09#  Unable to Load Limnigrafa Information", MsgBoxStyle.Exclamation, Nothing)
        End Try

        ' These steps run whether or not the write succeeded, so the form moves to its reading
        ' state either way.
        BilgiOku.Enabled = True
        Yukle.Visible = False
        Sifre.Visible = False
        Sifrelbl.Visible = False

    End Sub

End Class
