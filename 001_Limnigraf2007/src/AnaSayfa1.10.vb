' Fills the form's setup display from one record already held in the class-level HexVeri and
' DecVeri arrays, with one entry per byte: HexVeri holds hex text and DecVeri holds decimal text.
' ResetSetupOku reads fixed byte positions. It rebuilds 16-bit values with the low byte first,
' padding that byte to two digits, and prints dates as groups of padded hex bytes. Along the way
' it pads HexVeri entries in place and sets the class-level fields HavzaAdi, IstasyonAdi,
' HafizaDur and CihazType. The arrays must hold a complete record before the call, because any
' exception while decoding stops the ReadTime, Timeout and DataTime timers and reports incomplete
' data.
Imports System.IO.Ports
Imports System.Threading

Partial Public Class AnaSayfa1
    Inherits System.Windows.Forms.Form

#Region "Reset Setup Oku"

    Sub ResetSetupOku()

        ' The Timeout timer is switched off before any parsing and stays off whether decoding
        ' succeeds or fails; ReadTime and DataTime are stopped only in the Catch.
        Timeout.Enabled = False
        Try

            Bolge.Text = DecVeri(16)
            Havza.Text = DecVeri(17)

            ' HavzaAdi keeps a three-digit zero-padded copy of Havza, so "7" becomes "007"; values
            ' of three or more characters are left as they are.
            HavzaAdi = Havza.Text

            If Len(HavzaAdi) = 1 Then HavzaAdi = "00" & HavzaAdi
            If Len(HavzaAdi) = 2 Then HavzaAdi = "0" & HavzaAdi

            ' The low byte is padded before the two bytes are joined: with HexVeri(19) = "1" and
            ' HexVeri(18) = "5", unpadded "15" would give 21 instead of "105" giving 261. The high
            ' byte needs no padding because a leading zero changes nothing.
            If Len(HexVeri(18)) = 1 Then HexVeri(18) = "0" & HexVeri(18)

            Dim DSA As String


            DSA = HexVeri(19) & HexVeri(18)


            Istasyom.Text = Convert.ToInt32(DSA, 16)

            IstasyonAdi = Istasyom.Text

            ' IstasyonAdi is the station number zero-padded to five characters, so 261 becomes
            ' "00261".
            If Len(IstasyonAdi) = 1 Then IstasyonAdi = "0000" & IstasyonAdi
            If Len(IstasyonAdi) = 2 Then IstasyonAdi = "000" & IstasyonAdi
            If Len(IstasyonAdi) = 3 Then IstasyonAdi = "00" & IstasyonAdi
            If Len(IstasyonAdi) = 4 Then IstasyonAdi = "0" & IstasyonAdi

            If Len(HexVeri(98)) = 1 Then HexVeri(98) = "0" & HexVeri(98)

            Dim DST As String
            DST = HexVeri(99) & HexVeri(98)
            Dim Hafiza As Integer

            ' HexVeri(100) selects a 32768-byte block: A1 is block 0 and each step of 2 up to AF
            ' adds one. Any other value leaves Hafiza at 0.
            If HexVeri(100) = "A1" Then Hafiza = 0
            If HexVeri(100) = "A3" Then Hafiza = 1
            If HexVeri(100) = "A5" Then Hafiza = 2
            If HexVeri(100) = "A7" Then Hafiza = 3
            If HexVeri(100) = "A9" Then Hafiza = 4
            If HexVeri(100) = "AB" Then Hafiza = 5
            If HexVeri(100) = "AD" Then Hafiza = 6
            If HexVeri(100) = "AF" Then Hafiza = 7


            ' The block number times 32768, plus the 16-bit offset from bytes 99/98, gives
            ' HafizaDur. For example, "A3" with offset 0x1000 gives 32768 + 4096 = 36864, shown as
            ' "36864 Byte".
            Hafiza = Val(Hafiza) * 32768


            HafizaDur = Convert.ToInt32(DST, 16)

            HafizaDur = Val(HafizaDur) + Val(Hafiza)

            HDeger.Text = HafizaDur
            HDeger.Text = HDeger.Text & " " & "Byte"

            ' ProgressBar.Value throws ArgumentOutOfRangeException when the value lies outside
            ' Minimum..Maximum, and that sends control to the Catch below.
            HafizaDurum.Value = HafizaDur

            If Len(HexVeri(93)) = 1 Then HexVeri(93) = "0" & HexVeri(93)
            If Len(HexVeri(94)) = 1 Then HexVeri(94) = "0" & HexVeri(94)
            If Len(HexVeri(92)) = 1 Then HexVeri(92) = "0" & HexVeri(92)

            If Len(HexVeri(96)) = 1 Then HexVeri(96) = "0" & HexVeri(96)
            If Len(HexVeri(97)) = 1 Then HexVeri(97) = "0" & HexVeri(97)

            Dim SonDur As String
            ' Each byte's hex text is printed without conversion, so byte 0x12 shows as "12" and
            ' 0x0C as "0C". Single-digit entries are padded first so that every part stays two
            ' characters wide.
            SonDur = HexVeri(94) & "/" & HexVeri(93) & "/" & HexVeri(92) & "  " & HexVeri(96) & ":" & HexVeri(97)


            If HexVeri(96) = "FF" Or HexVeri(93) = "FF" Or HexVeri(94) = "FF" Or HexVeri(92) = "FF" Then GoTo a654er
a654er:
            SonTarih.Text = SonDur
            Dim Secus As String


            ' Only the first hex digit of HexVeri(136) is tested, so any value from B0 to BF
            ' reports RS485 as on.
            Secus = Mid(HexVeri(136), 1, 1)

            If Secus = "B" Then RS485.Text = "Turn On" Else RS485.Text = "Turn Off"

            If Len(HexVeri(20)) = 1 Then HexVeri(20) = "0" & HexVeri(20)

            Dim HTD As String
            HTD = HexVeri(21) & HexVeri(20)

            ' Esel is the 16-bit value of bytes 21/20 read as unsigned; the negative reading
            ' appears only in the AnlikSev block below.
            Esel.Text = Convert.ToInt32(HTD, 16)

            OrtUrt.Text = DecVeri(22)
            Aralik.Text = DecVeri(23)

            Bolen.Text = DecVeri(31)

            If Len(HexVeri(11)) = 1 Then HexVeri(11) = "0" & HexVeri(11)
            If Len(HexVeri(10)) = 1 Then HexVeri(10) = "0" & HexVeri(10)
            If Len(HexVeri(9)) = 1 Then HexVeri(9) = "0" & HexVeri(9)
            If Len(HexVeri(13)) = 1 Then HexVeri(13) = "0" & HexVeri(13)
            If Len(HexVeri(14)) = 1 Then HexVeri(14) = "0" & HexVeri(14)

            Dim Anlik As String
            ' KurTar shows bytes 11/10/9 and 13:14; byte 12 is not displayed.
            Anlik = HexVeri(11) & "/" & HexVeri(10) & "/" & HexVeri(9) & "  " & HexVeri(13) & ":" & HexVeri(14)

            KurTar.Text = Anlik


            LimTar.Text = "  "


            ResButon.Enabled = False

            AnlikSev.Text = "With Reset"

            ' With eksicek set the label shows Esel's value. A five-character value starting with 65
            ' is read as a negative 16-bit number: 65535 gives 65536 - 65535 = 1, shown as -1. When
            ' eksicek is False the label keeps "With Reset".
            If eksicek = True Then
                If Len(Esel.Text) = 5 Then
                    ' Only five-digit values that begin with 65, that is 65000 to 65535, become
                    ' negative, so 65000 shows as -536; values from 32768 to 64999 stay positive.
                    If Mid(Esel.Text, 1, 2) = 65 Then
                        AnlikSev.Text = Val(65536) - Val(Esel.Text)
                        AnlikSev.Text = "-" & AnlikSev.Text
                    Else
                        AnlikSev.Text = Esel.Text
                    End If
                Else
                    AnlikSev.Text = Esel.Text
                End If
            End If


            ' The accepted values follow single bits: 0x80 ticks the upper alarm, 0x40 the lower
            ' and 0x20 the rapid one, with 0x14 set in every case. Any other value, including 14
            ' with no alarm bit, leaves the three boxes cleared.
            AltAlarmCheck.Checked = False : UstAlarmcheck.Checked = False : HizliAlarmCheck.Checked = False
            If HexVeri(25) = "D4" Then
                AltAlarmCheck.Checked = True
                UstAlarmcheck.Checked = True
                HizliAlarmCheck.Checked = False

            End If

            If HexVeri(25) = "94" Then

                AltAlarmCheck.Checked = False
                UstAlarmcheck.Checked = True
                HizliAlarmCheck.Checked = False

            End If

            If HexVeri(25) = "54" Then

                AltAlarmCheck.Checked = True
                UstAlarmcheck.Checked = False
                HizliAlarmCheck.Checked = False

            End If

            If HexVeri(25) = "34" Then

                AltAlarmCheck.Checked = False
                UstAlarmcheck.Checked = False
                HizliAlarmCheck.Checked = True


            End If

            If HexVeri(25) = "F4" Then
                AltAlarmCheck.Checked = True
                UstAlarmcheck.Checked = True
                HizliAlarmCheck.Checked = True

            End If

            If HexVeri(25) = "74" Then

                AltAlarmCheck.Checked = True
                UstAlarmcheck.Checked = False
                HizliAlarmCheck.Checked = True

            End If

            If HexVeri(25) = "B4" Then
                AltAlarmCheck.Checked = False
                UstAlarmcheck.Checked = True
                HizliAlarmCheck.Checked = True

            End If

            If Len(HexVeri(29)) = 1 Then HexVeri(29) = "0" & HexVeri(29)

            Dim UstAlarmm As String
            UstAlarmm = HexVeri(30) & HexVeri(29)
            ' The three alarm thresholds are 16-bit values with the low byte first: upper from
            ' bytes 30/29, lower from 28/27 and rapid from 6/5. They are read unsigned, so 0xFFFF
            ' shows as 65535 here.
            UstAlarmm = Convert.ToInt32(UstAlarmm, 16)
            UstAlarm.Text = UstAlarmm


            If Len(HexVeri(27)) = 1 Then HexVeri(27) = "0" & HexVeri(27)

            Dim AltAlarmm As String
            AltAlarmm = HexVeri(28) & HexVeri(27)
            AltAlarmm = Convert.ToInt32(AltAlarmm, 16)
            AltAlarm.Text = AltAlarmm

            If Len(HexVeri(5)) = 1 Then HexVeri(5) = "0" & HexVeri(5)

            Dim HizAlarmm As String
            HizAlarmm = HexVeri(6) & HexVeri(5)
            HizAlarmm = Convert.ToInt32(HizAlarmm, 16)
            HizAlarm.Text = HizAlarmm


            If Len(HexVeri(64)) = 1 Then HexVeri(64) = "0" & HexVeri(64)
            If Len(HexVeri(63)) = 1 Then HexVeri(63) = "0" & HexVeri(63)
            If Len(HexVeri(62)) = 1 Then HexVeri(62) = "0" & HexVeri(62)
            If Len(HexVeri(66)) = 1 Then HexVeri(66) = "0" & HexVeri(66)
            If Len(HexVeri(67)) = 1 Then HexVeri(67) = "0" & HexVeri(67)

            Dim Ver1 As String
            Ver1 = HexVeri(64) & "/" & HexVeri(63) & "/" & HexVeri(62) & "  " & HexVeri(66) & ":" & HexVeri(67)

            ' Ver1 to Ver5 each use a group of six bytes starting at 62, 68, 74, 80 and 86,
            ' skipping the group's fourth byte. A slot is blanked only when the group's third
            ' byte, which is printed first, is FF; FF in any other position is printed as it is.
            If Mid(Ver1, 1, 2) = "FF" Then
                VerTar1.Text = ""
            Else


                VerTar1.Text = Ver1
            End If
            If Len(HexVeri(70)) = 1 Then HexVeri(70) = "0" & HexVeri(70)
            If Len(HexVeri(69)) = 1 Then HexVeri(69) = "0" & HexVeri(69)
            If Len(HexVeri(68)) = 1 Then HexVeri(68) = "0" & HexVeri(68)
            If Len(HexVeri(72)) = 1 Then HexVeri(72) = "0" & HexVeri(72)
            If Len(HexVeri(73)) = 1 Then HexVeri(73) = "0" & HexVeri(73)

            Dim Ver2 As String
            Ver2 = HexVeri(70) & "/" & HexVeri(69) & "/" & HexVeri(68) & "  " & HexVeri(72) & ":" & HexVeri(73)

            If Mid(Ver2, 1, 2) = "FF" Then
                VerTar2.Text = ""
            Else

                VerTar2.Text = Ver2
            End If

            If Len(HexVeri(76)) = 1 Then HexVeri(76) = "0" & HexVeri(76)
            If Len(HexVeri(75)) = 1 Then HexVeri(75) = "0" & HexVeri(75)
            If Len(HexVeri(74)) = 1 Then HexVeri(74) = "0" & HexVeri(74)
            If Len(HexVeri(78)) = 1 Then HexVeri(78) = "0" & HexVeri(78)
            If Len(HexVeri(79)) = 1 Then HexVeri(79) = "0" & HexVeri(79)

            Dim Ver3 As String
            Ver3 = HexVeri(76) & "/" & HexVeri(75) & "/" & HexVeri(74) & "  " & HexVeri(78) & ":" & HexVeri(79)

            If Mid(Ver3, 1, 2) = "FF" Then
                VerTar3.Text = ""
            Else

                VerTar3.Text = Ver3
            End If

            If Len(HexVeri(82)) = 1 Then HexVeri(82) = "0" & HexVeri(82)
            If Len(HexVeri(81)) = 1 Then HexVeri(81) = "0" & HexVeri(81)
            If Len(HexVeri(80)) = 1 Then HexVeri(80) = "0" & HexVeri(80)
            If Len(HexVeri(84)) = 1 Then HexVeri(84) = "0" & HexVeri(84)
            If Len(HexVeri(85)) = 1 Then HexVeri(85) = "0" & HexVeri(85)

            Dim Ver4 As String
            Ver4 = HexVeri(82) & "/" & HexVeri(81) & "/" & HexVeri(80) & "  " & HexVeri(84) & ":" & HexVeri(85)

            If Mid(Ver4, 1, 2) = "FF" Then
                VerTar4.Text = ""
            Else

                VerTar4.Text = Ver4
            End If


            If Len(HexVeri(88)) = 1 Then HexVeri(88) = "0" & HexVeri(88)
            If Len(HexVeri(87)) = 1 Then HexVeri(87) = "0" & HexVeri(87)
            If Len(HexVeri(86)) = 1 Then HexVeri(86) = "0" & HexVeri(86)
            If Len(HexVeri(90)) = 1 Then HexVeri(90) = "0" & HexVeri(90)
            If Len(HexVeri(91)) = 1 Then HexVeri(91) = "0" & HexVeri(91)

            Dim Ver5 As String
            Ver5 = HexVeri(88) & "/" & HexVeri(87) & "/" & HexVeri(86) & "  " & HexVeri(90) & ":" & HexVeri(91)

            If Mid(Ver5, 1, 2) = "FF" Then
                VerTar5.Text = ""
            Else

                VerTar5.Text = Ver5
            End If

            If Len(HexVeri(34)) = 1 Then HexVeri(34) = "0" & HexVeri(34)
            If Len(HexVeri(32)) = 1 Then HexVeri(32) = "0" & HexVeri(32)
            If Len(HexVeri(33)) = 1 Then HexVeri(33) = "0" & HexVeri(33)
            If Len(HexVeri(36)) = 1 Then HexVeri(36) = "0" & HexVeri(36)
            If Len(HexVeri(37)) = 1 Then HexVeri(37) = "0" & HexVeri(37)

            Dim Rin1 As String
            Rin1 = HexVeri(34) & "/" & HexVeri(33) & "/" & HexVeri(32) & "  " & HexVeri(36) & ":" & HexVeri(37)

            ' Ring1 to Ring5 follow the same six-byte layout over groups starting at 32, 38, 44,
            ' 50 and 56, with the same FF test on the first printed byte.
            If Mid(Rin1, 1, 2) = "FF" Then
                Ring1.Text = ""
            Else

                Ring1.Text = Rin1
            End If


            If Len(HexVeri(39)) = 1 Then HexVeri(39) = "0" & HexVeri(39)
            If Len(HexVeri(40)) = 1 Then HexVeri(40) = "0" & HexVeri(40)
            If Len(HexVeri(38)) = 1 Then HexVeri(38) = "0" & HexVeri(38)
            If Len(HexVeri(42)) = 1 Then HexVeri(42) = "0" & HexVeri(42)
            If Len(HexVeri(43)) = 1 Then HexVeri(43) = "0" & HexVeri(43)

            Dim Rin2 As String
            Rin2 = HexVeri(40) & "/" & HexVeri(39) & "/" & HexVeri(38) & "  " & HexVeri(42) & ":" & HexVeri(43)

            If Mid(Rin2, 1, 2) = "FF" Then
                Ring2.Text = ""
            Else

                Ring2.Text = Rin2
            End If

            If Len(HexVeri(46)) = 1 Then HexVeri(46) = "0" & HexVeri(46)
            If Len(HexVeri(45)) = 1 Then HexVeri(45) = "0" & HexVeri(45)
            If Len(HexVeri(44)) = 1 Then HexVeri(44) = "0" & HexVeri(44)
            If Len(HexVeri(48)) = 1 Then HexVeri(48) = "0" & HexVeri(48)
            If Len(HexVeri(49)) = 1 Then HexVeri(49) = "0" & HexVeri(49)

            Dim Rin3 As String
            Rin3 = HexVeri(46) & "/" & HexVeri(45) & "/" & HexVeri(44) & "  " & HexVeri(48) & ":" & HexVeri(49)

            If Mid(Rin3, 1, 2) = "FF" Then
                Ring3.Text = ""
            Else

                Ring3.Text = Rin3
            End If


            If Len(HexVeri(52)) = 1 Then HexVeri(52) = "0" & HexVeri(52)
            If Len(HexVeri(51)) = 1 Then HexVeri(51) = "0" & HexVeri(51)
            If Len(HexVeri(50)) = 1 Then HexVeri(50) = "0" & HexVeri(50)
            If Len(HexVeri(54)) = 1 Then HexVeri(54) = "0" & HexVeri(54)
            If Len(HexVeri(55)) = 1 Then HexVeri(55) = "0" & HexVeri(55)

            Dim Rin4 As String
            Rin4 = HexVeri(52) & "/" & HexVeri(51) & "/" & HexVeri(50) & "  " & HexVeri(54) & ":" & HexVeri(55)

            If Mid(Rin4, 1, 2) = "FF" Then
                Ring4.Text = ""
            Else

                Ring4.Text = Rin4
            End If

            If Len(HexVeri(58)) = 1 Then HexVeri(58) = "0" & HexVeri(58)
            If Len(HexVeri(57)) = 1 Then HexVeri(57) = "0" & HexVeri(57)
            If Len(HexVeri(56)) = 1 Then HexVeri(56) = "0" & HexVeri(56)
            If Len(HexVeri(60)) = 1 Then HexVeri(60) = "0" & HexVeri(60)
            If Len(HexVeri(61)) = 1 Then HexVeri(61) = "0" & HexVeri(61)

            Dim Rin5 As String
            Rin5 = HexVeri(58) & "/" & HexVeri(57) & "/" & HexVeri(56) & "  " & HexVeri(60) & ":" & HexVeri(61)

            If Mid(Rin5, 1, 2) = "FF" Then
                Ring5.Text = ""
            Else

                Ring5.Text = Rin5
            End If

            Dim SeriFil As String

            If Len(HexVeri(163)) = 1 Then HexVeri(163) = "0" & HexVeri(163)

            Dim SeriTipi As String
            SeriTipi = HexVeri(164) & HexVeri(163)

            ' The serial number is the 16-bit value of bytes 164/163, low byte padded first.
            SeriFil = Convert.ToInt32(SeriTipi, 16)
            ' CihazType defaults to "Optik" before the type byte is tested. Any code in
            ' DecVeri(165) other than 17, 11 or 33 therefore keeps "Optik" and leaves SeriNoTipi's
            ' previous text in place.
            CihazType = "Optik"

            If DecVeri(165) = "17" Or DecVeri(165) = "11" Then SeriNoTipi.Text = SeriFil & "   " & "Optic Encoder Limnigraph"

            If DecVeri(165) = "33" Then
                CihazType = "Basinc"
                SeriNoTipi.Text = SeriFil & "   " & "Pressure Sensor Limnigraph"
            End If
        Catch ex As Exception
            ' Any exception in the Try lands here, for example a FormatException from
            ' Convert.ToInt32 on non-hex text or the progress bar range. Controls filled before
            ' the failure keep their new values, and later ones keep their old values.
            ReadTime.Enabled = False
            Timeout.Enabled = False
            DataTime.Enabled = False
            MsgBox("#Error02#  Incomplete data were received from Limnigraph", MsgBoxStyle.Information)
        End Try


    End Sub

#End Region

End Class
