' Handles part of the AnaSayfa1 form: a routine that rolls the KurGun, KurAy and KurYil date parts
' past a month's end, the exit button, a check box saved to the registry, and the Yukle button.
' The Yukle handler checks every field first and collects all failures in HataMesaj before
' deciding whether to go on. Only then does it lock the inputs and write "1" to SerialPort. A
' successful write enables Timeout, ReadTime and BilgiOku and sets SetupKur, while a failed write
' turns those off and restores the form.
Imports Microsoft.Win32

Partial Public Class AnaSayfa1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Moves the date forward when the day has passed the month's end. Single-digit parts are first
    ''' padded to two characters so string tests such as "02" and "08" match. Example: day 32, month
    ''' 12, year "09" becomes day "01", month "01", year 10.
    ''' </summary>
    Private Sub GunHesabi()
        If Len(KurGun) = 1 Then KurGun = "0" + KurGun
        If Len(KurAy) = 1 Then KurAy = "0" + KurAy
        If Len(KurYil) = 1 Then KurYil = "0" + KurYil

        ' In February, day 30 becomes the 1st of the next month. Day 29 is kept only for the
        ' listed years and otherwise also moves to the 1st of the next month.
        If KurAy = "02" Then 'Şubatta
            If KurGun = 30 Then
                'Şubat 30 Yok KurGunu
                KurGun = "01"
                KurAy = Val(KurAy) + Val(1)
            End If


            If KurGun = 29 Then
                ' Only the two-digit years 08 through 72, in steps of four, keep February 29.
                If KurYil = "08" Or KurYil = 12 Or KurYil = 16 Or KurYil = 20 Or KurYil = 24 Or KurYil = 28 Or KurYil = 32 Or KurYil = 36 Or KurYil = 40 Or KurYil = 44 Or KurYil = 48 Or KurYil = 52 Or KurYil = 56 Or KurYil = 60 Or KurYil = 64 Or KurYil = 68 Or KurYil = 72 Then

                    KurGun = 29
                Else
                    KurGun = "01"
                    KurAy = Val(KurAy) + Val(1)
                End If
            End If
        End If

        ' Day 31 is kept only in the seven months tested here. In any other month, such as "04",
        ' it becomes day "01" of month 5. A February day has already become 01 or 29 by this
        ' point, so it never arrives here as 31.
        If KurGun = 31 Then
            If KurAy = "01" Or KurAy = "03" Or KurAy = "05" Or KurAy = "07" Or KurAy = "08" Or KurAy = 10 Or KurAy = 12 Then
                KurGun = 31
            Else
                KurAy = Val(KurAy) + Val(1)
                KurGun = "01"
            End If
        End If
        ' Day 32 moves to the 1st of the next month. In December it moves to January 1st and
        ' raises the year by one.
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

    ''' <summary>
    ''' BaglanKopar is reset to 0 before the form closes.
    ''' </summary>
    Private Sub Cikis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cikis.Click
        BaglanKopar = 0
        Close()
    End Sub
    ''' <summary>
    ''' Cycles the box between Indeterminate and Unchecked, and eksicek records which state is
    ''' shown. Indeterminate still reads as Checked, so the saved value is True or False.
    ''' </summary>
    Private Sub EksiSeviye_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EksiSeviye.Click
        If eksicek = False Then
            EksiSeviye.Checked = True
            EksiSeviye.CheckState = CheckState.Indeterminate
            eksicek = True
        Else
            EksiSeviye.Checked = False
            EksiSeviye.CheckState = CheckState.Unchecked
            eksicek = False
        End If
        ' Written directly under the HKEY_CURRENT_USER root as "EksiCheck".
        Registry.CurrentUser.SetValue("EksiCheck", EksiSeviye.Checked)
    End Sub

    Private Sub Yukle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Yukle.Click
        ' Old error marks are cleared first so each press shows only the current faults.
        HataMesaj.Clear()
        AktarDurdur.Visible = False
        VeriOku.Enabled = True
        StVeri = Nothing
        ' admin collects failures instead of returning at the first one, so every bad field gets
        ' its own mark before the single exit below.
        Dim admin As Boolean = False
        I = 0
        SeriTimesay = 0
        ' Val returns 0 for empty or non-numeric text, so a blank Bolge, Havza or Istasyom fails
        ' the lower bound.
        If Val(Bolge.Text) > 255 Or Val(Bolge.Text) < 1 Then
            HataMesaj.SetError(Bolge, "1 ile 255 Arasında Bir Değer Olması Gerek")
            admin = True
        End If
        If Val(Havza.Text) > 255 Or Val(Havza.Text) < 1 Then
            HataMesaj.SetError(Havza, "1 ile 255 Arasında Bir Değer Olması Gerek")
            admin = True
        End If
        If Val(Istasyom.Text) > 65535 Or Val(Istasyom.Text) < 1 Then
            HataMesaj.SetError(Istasyom, "1 ile 65535 Arasında Bir Değer Olması Gerek")
            admin = True
        End If
        ' Esel is checked only against the upper bound.
        If Val(Esel.Text) > 65535 Then
            HataMesaj.SetError(Esel, "0 ile 65535 Arasında Bir Değer Olması Gerek")
            admin = True
        End If
        ' Bolen is checked only when RS485 shows "Açık".
        If RS485.Text = "Açık" Then
            If Val(Bolen.Text) > 65 Then
                HataMesaj.SetError(Bolen, "1 ile 65 Arasında Bir Değer Olması Gerek")
                admin = True
            End If
        End If
        ' Alarm limits are checked only when their box is ticked. For example, with Esel 150 an
        ' upper alarm of 100 is rejected, and so is a lower alarm of 200.
        If UstAlarmcheck.Checked = True Then
            If Val(UstAlarm.Text) < Val(Esel.Text) Then
                HataMesaj.SetError(UstAlarm, "Eşel Değerinden Büyük Olmak Zorunda")
                admin = True
            End If
        End If
        If UstAlarmcheck.Checked = True Then
            If Val(UstAlarm.Text) > 65535 Then
                HataMesaj.SetError(UstAlarm, "0 ile 65535 Arasında Bir Değer Olması Gerek")
                admin = True
            End If
        End If
        If AltAlarmCheck.Checked = True Then
            If Val(AltAlarm.Text) > Val(Esel.Text) Then
                HataMesaj.SetError(AltAlarm, "Eşel Değerinden Küçük Olmak Zorunda")
                admin = True
            End If
        End If
        If AltAlarmCheck.Checked = True Then
            If Val(AltAlarm.Text) > 65535 Then
                HataMesaj.SetError(AltAlarm, "0 ile 65535 Arasında Bir Değer Olması Gerek")
                admin = True
            End If
        End If
        If HizliAlarmCheck.Checked = True Then
            If Val(HizAlarm.Text) > 65535 Then
                HataMesaj.SetError(HizAlarm, "0 ile 65535 Arasında Bir Değer Olması Gerek")
                admin = True
            End If
        End If
        If Val(OrtUrt.Text) = 0 Or OrtUrt.Text = "" Or Val(OrtUrt.Text) > 255 Then
            HataMesaj.SetError(OrtUrt, "1 ile 255 Arasında Bir Değer Olması Gerek")
            admin = True
        End If
        If Val(Aralik.Text) = 0 Or Aralik.Text = "" Or Val(Aralik.Text) > 255 Then
            HataMesaj.SetError(Aralik, "1 ile 255 Arasında Bir Değer Olması Gerek")
            admin = True
        End If
        ' A whole quotient such as 1440 / (5 × 6) = "48" passes. A product that does not divide
        ' 1440 exactly, such as 7 or 960, is rejected.
        If 1440 Mod (Val(OrtUrt.Text) * Val(Aralik.Text)) <> 0 Then
            ' Val returns Double, so a zero product gives NaN here rather than an exception, and a
            ' zero OrtUrt or Aralik is flagged on this line as well.
            HataMesaj.SetError(Aralik, "Aralık ve Ortalama üreticinin çarpımı 1440 Tam Bölünmeli")
            HataMesaj.SetError(OrtUrt, "Aralık ve Ortalama üreticinin çarpımı 1440 Tam Bölünmeli")
            admin = True
        End If
        ' Nothing is locked or sent while any field is marked.
        If admin = True Then

            Exit Sub

        End If
        ' The inputs are locked before the port write and unlocked again when the write
        ' fails.
        UstAlarmcheck.Enabled = False
        AltAlarmCheck.Enabled = False
        HizliAlarmCheck.Enabled = False
        Birim.Enabled = False
        RS485.Enabled = False
        '485 Kontrolü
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
        ' A single "1" is written to the port. Timeout and ReadTime are enabled and SetupKur is
        ' set only when that write succeeds.
        Try
            SerialPort.Write("1")
            Timeout.Enabled = True
            ReadTime.Enabled = True
            SetupKur = True
        Catch ex As Exception
            ' Timeout, ReadTime and DataTime are all turned off before the message, so none of
            ' them keeps running after the failure.
            Timeout.Enabled = False
            ReadTime.Enabled = False
            DataTime.Enabled = False
            MsgBox("#HATA09#  Limnigrafa Bilgi Yüklenemedi", MsgBoxStyle.Exclamation)
            UstAlarmcheck.Enabled = True
            AltAlarmCheck.Enabled = True
            HizliAlarmCheck.Enabled = True
            Birim.Enabled = True
            RS485.Enabled = True
            Bolen.ReadOnly = False
            Bolge.ReadOnly = False
            Havza.ReadOnly = False
            Istasyom.ReadOnly = False
            OrtUrt.ReadOnly = False
            Aralik.ReadOnly = False
            Esel.ReadOnly = False
            UstAlarm.ReadOnly = False
            AltAlarm.ReadOnly = False
            HizAlarm.ReadOnly = False
            Exit Sub
        End Try

        ' BilgiOku is enabled only after a successful write. Yukle and the Sifre controls are then
        ' hidden, so the button cannot be pressed again.
        BilgiOku.Enabled = True

        Yukle.Visible = False
        Sifre.Visible = False
        Sifrelbl.Visible = False

    End Sub

End Class
