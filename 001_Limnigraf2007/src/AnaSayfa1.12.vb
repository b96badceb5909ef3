' Decodes a settings block already received from the limnigraph, held as per-byte hex text in
' HexVeri and decimal text in DecVeri, into the form's labels, checkboxes and several form-level
' fields. Numbers of two bytes are read little-endian: the lower-index byte is padded to two
' characters and placed after the higher-index byte's text, and the result is parsed in base 16.
' Date stamps are shown as the raw hex text of their bytes, and an "FF" first field marks an empty
' slot. The padding is written back into HexVeri, and HavzaAdi, IstasyonAdi, HafizaDur, KurTarih,
' BeklemeSuresi and CihazType are left set for other code. Any exception while decoding stops the
' timers, re-enables VeriOku and reports incomplete data.
Partial Public Class AnaSayfa1
    Inherits System.Windows.Forms.Form


    Public Sub ResetVeriSetup()

        ' Timeout is stopped before any parsing, so a slow or failed decode cannot trip it; the
        ' Catch block stops it again.
        Timeout.Enabled = False

        ' VeriReset is set before the Try and stays True even when decoding fails.
        VeriReset = True

        Dim abc As String
        Dim Sayfa As Integer
        Try
            Bolge.Text = DecVeri(18)
            Havza.Text = DecVeri(19)
            HavzaAdi = Havza.Text
            ' HavzaAdi is padded to three digits, so "7" becomes "007"; three or more digits stay
            ' unchanged.
            If Len(HavzaAdi) = 1 Then HavzaAdi = "00" & HavzaAdi
            If Len(HavzaAdi) = 2 Then HavzaAdi = "0" & HavzaAdi
            ' Only the low byte needs padding: HexVeri(21)="1A" with HexVeri(20)="5" gives "1A05",
            ' which is 6661, while an unpadded high digit is harmless as a leading digit.
            If Len(HexVeri(20)) = 1 Then HexVeri(20) = "0" + HexVeri(20)
            abc = HexVeri(21) + HexVeri(20)
            Istasyom.Text = Convert.ToInt32(abc, 16)
            IstasyonAdi = Istasyom.Text
            ' Pads the station number to five digits, so 6661 becomes "06661"; five or more digits
            ' pass through unchanged.
            If Len(IstasyonAdi) = 1 Then IstasyonAdi = "0000" & IstasyonAdi
            If Len(IstasyonAdi) = 2 Then IstasyonAdi = "000" & IstasyonAdi
            If Len(IstasyonAdi) = 3 Then IstasyonAdi = "00" & IstasyonAdi
            If Len(IstasyonAdi) = 4 Then IstasyonAdi = "0" & IstasyonAdi

            If Len(HexVeri(100)) = 1 Then HexVeri(100) = "0" & HexVeri(100)
            abc = HexVeri(101) + HexVeri(100)
            ' Byte 102 picks a 32768-byte bank: A1 gives 0 and each step of 2 up to AF gives 7.
            ' Any other value leaves Sayfa at 0.
            If HexVeri(102) = "A1" Then Sayfa = 0
            If HexVeri(102) = "A3" Then Sayfa = 1
            If HexVeri(102) = "A5" Then Sayfa = 2
            If HexVeri(102) = "A5" Then Sayfa = 2
            If HexVeri(102) = "A7" Then Sayfa = 3
            If HexVeri(102) = "A9" Then Sayfa = 4
            If HexVeri(102) = "AB" Then Sayfa = 5
            If HexVeri(102) = "AD" Then Sayfa = 6
            If HexVeri(102) = "AF" Then Sayfa = 7

            Sayfa = Val(Sayfa) * 32768

            ' The in-bank offset from bytes 101:100 is added to the bank start, so byte 102 "A3"
            ' with bytes "12" and "34" gives 4660 + 32768 = 37428, shown as "37428 Byte".
            HafizaDur = Convert.ToInt32(abc, 16)
            HafizaDur = Val(HafizaDur) + Val(Sayfa)
            HDeger.Text = HafizaDur
            HDeger.Text = HDeger.Text + " Byte"
            HafizaDurum.Value = HafizaDur

            ' This maximum is fixed and does not depend on anything read from the device.
            Veribar.Maximum = 272000


            If Len(HexVeri(95)) = 1 Then HexVeri(95) = "0" + HexVeri(95)
            If Len(HexVeri(96)) = 1 Then HexVeri(96) = "0" + HexVeri(96)
            If Len(HexVeri(94)) = 1 Then HexVeri(94) = "0" + HexVeri(94)


            If Len(HexVeri(98)) = 1 Then HexVeri(98) = "0" + HexVeri(98)
            If Len(HexVeri(99)) = 1 Then HexVeri(99) = "0" + HexVeri(99)

            ' The stamp shows byte text as is, so a byte "12" displays as "12", in the order
            ' 96/95/94 then hours 98 and minutes 99.
            abc = HexVeri(96) & "/" & HexVeri(95) & "/" & HexVeri(94) & "  " + HexVeri(98) & ":" & HexVeri(99)

            ' An "FF" in the day, month, year or hour byte disables VeriOku and DataTime; the
            ' minute byte is not checked and the label is still filled.
            If HexVeri(96) = "FF" Or HexVeri(95) = "FF" Or HexVeri(94) = "FF" Or HexVeri(98) = "FF" Then
                VeriOku.Enabled = False
                DataTime.Enabled = False
            End If
            SonTarih.Text = abc

            ' Only the first hex digit of byte 138 counts, so "B0" and "BF" both give "Turn On"
            ' and "A0" gives "Turn Off".
            If Mid(HexVeri(138), 1, 1) = "B" Then
                RS485.Text = "Turn On"
            Else
                RS485.Text = "Turn Off"
            End If
            If Len(HexVeri(9)) = 1 Then HexVeri(9) = "0" + HexVeri(9)
            abc = HexVeri(10) + HexVeri(9)
            BeklemeSuresi = Convert.ToInt32(abc, 16)

            If Len(HexVeri(13)) = 1 Then HexVeri(13) = "0" + HexVeri(13)
            If Len(HexVeri(12)) = 1 Then HexVeri(12) = "0" + HexVeri(12)
            If Len(HexVeri(11)) = 1 Then HexVeri(11) = "0" + HexVeri(11)
            If Len(HexVeri(15)) = 1 Then HexVeri(15) = "0" + HexVeri(15)
            If Len(HexVeri(16)) = 1 Then HexVeri(16) = "0" + HexVeri(16)
            abc = HexVeri(13) & "/" & HexVeri(12) & "/" & HexVeri(11) & "  " + HexVeri(15) & ":" & HexVeri(16)
            ' Characters 7 and 8 of the "dd/dd/dd  hh:mm" string are the text of byte 11.
            Kurulumyil = Mid(abc, 7, 2)
            ' GunSayisi gets the whole stamp before gunhesapla() runs, so it holds this date while
            ' that method works.
            GunSayisi = abc
            gunhesapla()
            KurTar.Text = abc


            KurTarih = abc

            If Len(HexVeri(22)) = 1 Then HexVeri(22) = "0" + HexVeri(22)
            abc = HexVeri(23) + HexVeri(22)
            Esel.Text = Convert.ToInt32(abc, 16)

            OrtUrt.Text = DecVeri(24)
            Aralik.Text = DecVeri(25)
            Bolen.Text = DecVeri(33)

            LimTar.Text = "  "
            ResButon.Enabled = False
            ' This placeholder remains only when eksicek is False; otherwise the block below
            ' overwrites it.
            AnlikSev.Text = "With Reset"

            ' abc is set to the decimal Esel value of bytes 23 and 22 before the sign check.
            abc = Esel.Text
            If eksicek = True Then
                ' With eksicek set, a five-digit value starting with "65" is read as negative by
                ' subtracting it from 65536, so 65526 shows "-10" and 65000 shows "-536".
                If Len(abc) = 5 Then
                    If Mid(abc, 1, 2) = 65 Then
                        AnlikSev.Text = Val(65536) - Val(abc)
                        AnlikSev.Text = "-" & AnlikSev.Text

                    Else
                        AnlikSev.Text = abc
                    End If
                Else
                    ' Values with fewer than five digits are always shown as positive.
                    AnlikSev.Text = abc
                End If
            End If

            ' Byte 27 packs the alarm flags: bit 7 is the upper alarm, bit 6 the lower and bit 5
            ' the fast alarm, with the low five bits always 10100 in the listed values. Any other
            ' value, including 14 with no alarm set, leaves all three checkboxes cleared.
            AltAlarmCheck.Checked = False
            UstAlarmcheck.Checked = False
            HizliAlarmCheck.Checked = False
            ' The codes tested below are all different, so at most one block matches and their
            ' order does not matter.
            If HexVeri(27) = "D4" Then
                AltAlarmCheck.Checked = True
                UstAlarmcheck.Checked = True
                HizliAlarmCheck.Checked = False
            End If


            If HexVeri(27) = "94" Then
                AltAlarmCheck.Checked = False
                UstAlarmcheck.Checked = True
                HizliAlarmCheck.Checked = False
            End If

            If HexVeri(27) = "54" Then
                AltAlarmCheck.Checked = True
                UstAlarmcheck.Checked = False
                HizliAlarmCheck.Checked = False
            End If

            If HexVeri(27) = "34" Then
                AltAlarmCheck.Checked = False
                UstAlarmcheck.Checked = False
                HizliAlarmCheck.Checked = True
            End If
            If HexVeri(27) = "F4" Then
                AltAlarmCheck.Checked = True
                UstAlarmcheck.Checked = True
                HizliAlarmCheck.Checked = True
            End If
            If HexVeri(27) = "74" Then
                AltAlarmCheck.Checked = True
                UstAlarmcheck.Checked = False
                HizliAlarmCheck.Checked = True
            End If
            If HexVeri(27) = "B4" Then
                AltAlarmCheck.Checked = False
                UstAlarmcheck.Checked = True
                HizliAlarmCheck.Checked = True
            End If


            ' The upper alarm comes from bytes 32:31 and is shown unsigned from 0 to 65535, with
            ' no sign handling as in AnlikSev.
            If Len(HexVeri(31)) = 1 Then HexVeri(31) = "0" + HexVeri(31)
            abc = HexVeri(32) + HexVeri(31)

            abc = Convert.ToInt32(abc, 16)
            UstAlarm.Text = abc


            ' The lower alarm is read from bytes 30:29 in the same way.
            If Len(HexVeri(29)) = 1 Then HexVeri(29) = "0" + HexVeri(29)
            abc = HexVeri(30) + HexVeri(29)

            abc = Convert.ToInt32(abc, 16)
            AltAlarm.Text = abc

            ' The fast-alarm value comes from bytes 8:7.
            If Len(HexVeri(7)) = 1 Then HexVeri(7) = "0" + HexVeri(7)
            abc = HexVeri(8) + HexVeri(7)

            abc = Convert.ToInt32(abc, 16)
            HizAlarm.Text = abc


            ' Five record stamps follow in six-byte groups starting at 64, 70, 76, 82 and 88; the
            ' fourth byte of each group (67, 73 and so on) is never read.
            If Len(HexVeri(66)) = 1 Then HexVeri(66) = "0" + HexVeri(66)
            If Len(HexVeri(65)) = 1 Then HexVeri(65) = "0" + HexVeri(65)
            If Len(HexVeri(64)) = 1 Then HexVeri(64) = "0" + HexVeri(64)
            If Len(HexVeri(68)) = 1 Then HexVeri(68) = "0" + HexVeri(68)
            If Len(HexVeri(69)) = 1 Then HexVeri(69) = "0" + HexVeri(69)
            abc = HexVeri(66) & "/" & HexVeri(65) & "/" & HexVeri(64) & "  " + HexVeri(68) & ":" & HexVeri(69)

            ' Only the first field, the highest-index date byte, is tested for "FF"; a blank slot
            ' empties the label.
            If Mid(abc, 1, 2) = "FF" Then
                VerTar1.Text = ""
            Else
                VerTar1.Text = abc
            End If


            If Len(HexVeri(72)) = 1 Then HexVeri(72) = "0" + HexVeri(72)
            If Len(HexVeri(71)) = 1 Then HexVeri(71) = "0" + HexVeri(71)
            If Len(HexVeri(70)) = 1 Then HexVeri(70) = "0" + HexVeri(70)
            If Len(HexVeri(74)) = 1 Then HexVeri(74) = "0" + HexVeri(74)
            If Len(HexVeri(75)) = 1 Then HexVeri(75) = "0" + HexVeri(75)
            abc = HexVeri(72) & "/" & HexVeri(71) & "/" & HexVeri(70) & "  " + HexVeri(74) & ":" & HexVeri(75)
            If Mid(abc, 1, 2) = "FF" Then
                VerTar2.Text = ""
            Else
                VerTar2.Text = abc
            End If

            If Len(HexVeri(78)) = 1 Then HexVeri(78) = "0" + HexVeri(78)
            If Len(HexVeri(77)) = 1 Then HexVeri(77) = "0" + HexVeri(77)
            If Len(HexVeri(76)) = 1 Then HexVeri(76) = "0" + HexVeri(76)
            If Len(HexVeri(80)) = 1 Then HexVeri(80) = "0" + HexVeri(80)
            If Len(HexVeri(81)) = 1 Then HexVeri(81) = "0" + HexVeri(81)
            abc = HexVeri(78) & "/" & HexVeri(77) & "/" & HexVeri(76) & "  " + HexVeri(80) & ":" & HexVeri(81)
            If Mid(abc, 1, 2) = "FF" Then
                VerTar3.Text = ""
            Else
                VerTar3.Text = abc
            End If


            If Len(HexVeri(84)) = 1 Then HexVeri(84) = "0" + HexVeri(84)
            If Len(HexVeri(83)) = 1 Then HexVeri(83) = "0" + HexVeri(83)
            If Len(HexVeri(82)) = 1 Then HexVeri(82) = "0" + HexVeri(82)
            If Len(HexVeri(86)) = 1 Then HexVeri(86) = "0" + HexVeri(86)
            If Len(HexVeri(87)) = 1 Then HexVeri(87) = "0" + HexVeri(87)
            abc = HexVeri(84) & "/" & HexVeri(83) & "/" & HexVeri(82) & "  " + HexVeri(86) & ":" & HexVeri(87)
            If Mid(abc, 1, 2) = "FF" Then
                VerTar4.Text = ""
            Else
                VerTar4.Text = abc
            End If

            If Len(HexVeri(90)) = 1 Then HexVeri(90) = "0" + HexVeri(90)
            If Len(HexVeri(89)) = 1 Then HexVeri(89) = "0" + HexVeri(89)
            If Len(HexVeri(88)) = 1 Then HexVeri(88) = "0" + HexVeri(88)
            If Len(HexVeri(92)) = 1 Then HexVeri(92) = "0" + HexVeri(92)
            If Len(HexVeri(93)) = 1 Then HexVeri(93) = "0" + HexVeri(93)
            abc = HexVeri(90) & "/" & HexVeri(89) & "/" & HexVeri(88) & "  " + HexVeri(92) & ":" & HexVeri(93)
            If Mid(abc, 1, 2) = "FF" Then
                VerTar5.Text = ""
            Else
                VerTar5.Text = abc
            End If

            ' The Ring stamps use the same six-byte layout, in groups starting at 34, 40, 46, 52
            ' and 58, again skipping the fourth byte.
            If Len(HexVeri(36)) = 1 Then HexVeri(36) = "0" + HexVeri(36)
            If Len(HexVeri(34)) = 1 Then HexVeri(34) = "0" + HexVeri(34)
            If Len(HexVeri(35)) = 1 Then HexVeri(35) = "0" + HexVeri(35)
            If Len(HexVeri(38)) = 1 Then HexVeri(38) = "0" + HexVeri(38)
            If Len(HexVeri(39)) = 1 Then HexVeri(39) = "0" + HexVeri(39)
            abc = HexVeri(36) & "/" & HexVeri(35) & "/" & HexVeri(34) & "  " + HexVeri(38) & ":" & HexVeri(39)
            If Mid(abc, 1, 2) = "FF" Then
                Ring1.Text = ""
            Else
                Ring1.Text = abc
            End If

            If Len(HexVeri(41)) = 1 Then HexVeri(41) = "0" + HexVeri(41)
            If Len(HexVeri(42)) = 1 Then HexVeri(42) = "0" + HexVeri(42)
            If Len(HexVeri(40)) = 1 Then HexVeri(40) = "0" + HexVeri(40)
            If Len(HexVeri(44)) = 1 Then HexVeri(44) = "0" + HexVeri(44)
            If Len(HexVeri(45)) = 1 Then HexVeri(45) = "0" + HexVeri(45)
            abc = HexVeri(42) & "/" & HexVeri(41) & "/" & HexVeri(40) & "  " + HexVeri(44) & ":" & HexVeri(45)
            If Mid(abc, 1, 2) = "FF" Then
                Ring2.Text = ""
            Else
                Ring2.Text = abc
            End If

            If Len(HexVeri(48)) = 1 Then HexVeri(48) = "0" + HexVeri(48)
            If Len(HexVeri(47)) = 1 Then HexVeri(47) = "0" + HexVeri(47)
            If Len(HexVeri(46)) = 1 Then HexVeri(46) = "0" + HexVeri(46)
            If Len(HexVeri(50)) = 1 Then HexVeri(50) = "0" + HexVeri(50)
            If Len(HexVeri(51)) = 1 Then HexVeri(51) = "0" + HexVeri(51)
            abc = HexVeri(48) & "/" & HexVeri(47) & "/" & HexVeri(46) & "  " + HexVeri(50) & ":" & HexVeri(51)
            If Mid(abc, 1, 2) = "FF" Then
                Ring3.Text = ""
            Else
                Ring3.Text = abc
            End If

            If Len(HexVeri(54)) = 1 Then HexVeri(54) = "0" + HexVeri(54)
            If Len(HexVeri(53)) = 1 Then HexVeri(53) = "0" + HexVeri(53)
            If Len(HexVeri(52)) = 1 Then HexVeri(52) = "0" + HexVeri(52)
            If Len(HexVeri(56)) = 1 Then HexVeri(56) = "0" + HexVeri(56)
            If Len(HexVeri(57)) = 1 Then HexVeri(57) = "0" + HexVeri(57)
            abc = HexVeri(54) & "/" & HexVeri(53) & "/" & HexVeri(52) & "  " + HexVeri(56) & ":" & HexVeri(57)
            If Mid(abc, 1, 2) = "FF" Then
                Ring4.Text = ""
            Else
                Ring4.Text = abc
            End If

            If Len(HexVeri(60)) = 1 Then HexVeri(60) = "0" + HexVeri(60)
            If Len(HexVeri(59)) = 1 Then HexVeri(59) = "0" + HexVeri(59)
            If Len(HexVeri(58)) = 1 Then HexVeri(58) = "0" + HexVeri(58)
            If Len(HexVeri(62)) = 1 Then HexVeri(62) = "0" + HexVeri(62)
            If Len(HexVeri(63)) = 1 Then HexVeri(63) = "0" + HexVeri(63)
            abc = HexVeri(60) & "/" & HexVeri(59) & "/" & HexVeri(58) & "  " + HexVeri(62) & ":" & HexVeri(63)
            If Mid(abc, 1, 2) = "FF" Then
                Ring5.Text = ""
            Else
                Ring5.Text = abc
            End If

            ' The serial number comes from bytes 166:165 as an unsigned value.
            If Len(HexVeri(165)) = 1 Then HexVeri(165) = "0" + HexVeri(165)
            abc = HexVeri(166) + HexVeri(165)

            abc = Convert.ToInt32(abc, 16)
            ' CihazType defaults to "Optik", so a type code other than 17, 11 or 33 keeps that
            ' value and leaves SeriNoTipi unchanged.
            CihazType = "Optik"
            If DecVeri(167) = "17" Or DecVeri(167) = "11" Then SeriNoTipi.Text = abc & "   Optic Encoder Limnigraph"
            ' Type code 33 switches CihazType to "Basinc" and labels the serial as a
            ' pressure-sensor unit.
            If DecVeri(167) = "33" Then
                CihazType = "Basinc"
                SeriNoTipi.Text = abc + "   Pressure Sensor Limnigraph"
            End If

        Catch ex As Exception
            ' A parse error, such as Convert.ToInt32 meeting non-hex text, lands here; fields
            ' filled before the error and the padding already written into HexVeri keep their new
            ' values.
            ReadTime.Enabled = False
            Timeout.Enabled = False
            DataTime.Enabled = False
            AktarDurdur.Visible = False
            ' VeriOku is re-enabled so the user can request the data again.
            VeriOku.Enabled = True
            MsgBox("#Error02#  Incomplete data were received from Limnigraph", MsgBoxStyle.Information)
        End Try
    End Sub

End Class
