Partial Public Class ADSLModem
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Decodes a download header "ID" followed by an "IS" settings frame: SetupOku's fields, each
    ''' at SetupOku's index + 2, shown through the setters (it runs on the Receive thread), and the
    ''' names and dates DosyaOl needs, as ResetVeriSetup does for the reset headers.
    ''' </summary>
    Public Sub VeriSetup()
        ' Sayfa first holds the memory page number from byte 157 and then that page's byte offset.
        Dim Sayfa As Integer
        Dim alarmdurum1 As String
        Dim alarmayar As String
        Dim degerlerihex As String
        Try
            ' Region and basin are plain byte values. HavzaAdi is read back from Havza.Text, so it
            ' must follow HavzaSet, and it is padded to three digits for DosyaOl's raw file name
            ' ("7" → "007").
            BolgeSet(DecVeri(18))
            HavzaSet(DecVeri(19))
            HavzaAdi = Havza.Text
            If Len(HavzaAdi) = 1 Then HavzaAdi = "00" & HavzaAdi
            If Len(HavzaAdi) = 2 Then HavzaAdi = "0" & HavzaAdi

            ' Two-byte values are stored low byte first. Only the low byte needs padding: with
            ' high "3" and low "7", "3" & "07" = "307" gives 775, while an unpadded "37" would
            ' give 55.
            If Len(HexVeri(20)) = 1 Then HexVeri(20) = "0" & HexVeri(20)
            degerlerihex = HexVeri(21) & HexVeri(20)
            IstasyonSet(Convert.ToInt32(degerlerihex, 16))
            ' IstasyonAdi is padded to five digits for the raw file name; a value already five or
            ' more long is left as it is.
            IstasyonAdi = Istasyom.Text
            If Len(IstasyonAdi) = 1 Then IstasyonAdi = "0000" & IstasyonAdi
            If Len(IstasyonAdi) = 2 Then IstasyonAdi = "000" & IstasyonAdi
            If Len(IstasyonAdi) = 3 Then IstasyonAdi = "00" & IstasyonAdi
            If Len(IstasyonAdi) = 4 Then IstasyonAdi = "0" & IstasyonAdi

            './--------------------------------Hafıza Bekleme-------------------------------!
            If Len(HexVeri(9)) = 1 Then HexVeri(9) = "0" & HexVeri(9)
            ' BeklemeSuresi is the delay that DosyaOl adds to the installation time before the
            ' first record.
            degerlerihex = HexVeri(10) & HexVeri(9)
            BeklemeSuresi = Convert.ToInt32(degerlerihex, 16)

            '------------------------------HAFIZA--------------------------------'
            If Len(HexVeri(155)) = 1 Then HexVeri(155) = "0" & HexVeri(155)
            degerlerihex = HexVeri(156) & HexVeri(155)

            ' Byte 157 picks one of eight 32768-byte pages, A1 to AF in odd steps; any other value
            ' leaves page 0. The pointer is page × 32768 plus the two-byte offset from 155–156, so
            ' A3 with offset 0100 gives 32768 + 256 = 33024.
            If HexVeri(157) = "A1" Then Sayfa = 0
            If HexVeri(157) = "A3" Then Sayfa = 1
            If HexVeri(157) = "A5" Then Sayfa = 2
            If HexVeri(157) = "A7" Then Sayfa = 3
            If HexVeri(157) = "A9" Then Sayfa = 4
            If HexVeri(157) = "AB" Then Sayfa = 5
            If HexVeri(157) = "AD" Then Sayfa = 6
            If HexVeri(157) = "AF" Then Sayfa = 7
            Sayfa = Val(Sayfa) * 32768
            HafizaDur = Convert.ToInt32(degerlerihex, 16)

            HafizaDur = Val(HafizaDur) + Val(Sayfa)
            HafizaDSet(HafizaDur)
            ' Reads back the text HafizaDSet just wrote, so the two calls stay in this order.
            HafizaDSet(HafizaD.Text & " Byte")
            HafizaDurumSet(HafizaDur)
            VerimaxSet(272000)
            './-------------------------------------
            If Len(HexVeri(149)) = 1 Then HexVeri(149) = "0" & HexVeri(149)
            If Len(HexVeri(150)) = 1 Then HexVeri(150) = "0" & HexVeri(150)
            If Len(HexVeri(151)) = 1 Then HexVeri(151) = "0" & HexVeri(151)
            If Len(HexVeri(153)) = 1 Then HexVeri(153) = "0" & HexVeri(153)
            If Len(HexVeri(154)) = 1 Then HexVeri(154) = "0" & HexVeri(154)
            degerlerihex = HexVeri(151) & "/" & HexVeri(150) & "/" & HexVeri(149) & "  " & HexVeri(153) & ":" & HexVeri(154)

            ' An FF in the day, month, year or hour disables the download button; the minute is
            ' not checked.
            If HexVeri(151) = "FF" Or HexVeri(150) = "FF" Or HexVeri(149) = "FF" Or HexVeri(153) = "FF" Then VeriOkuEnabSet(False)
            SonTarihSet(degerlerihex)

            './---------------------------------Ekran ayarları-------------------!
            BirimSet("cm")

            ' The unit follows the second hex digit of byte 138, and the RS485 state follows its
            ' first digit. Byte 138 is not padded, so a one-digit value leaves the unit at "cm"
            ' and RS485 at "Kapalı".
            If Mid(HexVeri(138), 2, 1) = "3" Then BirimSet("cm")
            If Mid(HexVeri(138), 2, 1) = "0" Then BirimSet("mm")
            If Mid(HexVeri(138), 2, 1) = "4" Then BirimSet("2mm")

            If Mid(HexVeri(138), 1, 1) = "B" Then
                RS485Set("Açık")
            Else
                RS485Set("Kapalı")
            End If

            '=======================================Maksimum==========================================================
            If Len(HexVeri(145)) = 1 Then HexVeri(145) = "0" & HexVeri(145)
            degerlerihex = HexVeri(146) & HexVeri(145)

            ' The time is appended to the number read back from Maksimum.Text.
            MaksimumSet(Convert.ToInt32(degerlerihex, 16))

            Dim saat, dak As String

            ' The text appended to the number is byte 148, a colon, then byte 147, each padded to
            ' two characters. The minimum below follows the same pattern with bytes 141–144.
            saat = HexVeri(147)
            If Len(saat) = 1 Then saat = "0" + saat
            dak = HexVeri(148)
            If Len(dak) = 1 Then dak = "0" + dak

            MaksimumSet(Maksimum.Text & " " & dak & ":" & saat)
            '======================================Minumum==========================================================
            If Len(HexVeri(141)) = 1 Then HexVeri(141) = "0" & HexVeri(141)
            degerlerihex = HexVeri(142) & HexVeri(141)

            MinumumSet(Convert.ToInt32(degerlerihex, 16))

            saat = HexVeri(143)
            If Len(saat) = 1 Then saat = "0" + saat
            dak = HexVeri(144)
            If Len(dak) = 1 Then dak = "0" + dak

            MinumumSet(Minumum.Text & " " & dak & ":" & saat)

            ' './----------------------------ALARMlar---------------------------!
            alarmdurum1 = DecVeri(158)
            alarmdurum1 = LongToBinary(alarmdurum1, True)
            Verigecici = alarmdurum1
            If Mid(alarmdurum1, 3, 1) = "1" Then
                AlarmresSet(True)
                AlarmSet("Taşkın Alarm")
                AlarmTipi = "Yuksek"
            End If
            If Mid(alarmdurum1, 4, 1) = "1" Then
                AlarmresSet(True)
                AlarmSet("Düşük Alarm")
                AlarmTipi = "Dusuk"
            End If
            If Mid(alarmdurum1, 5, 1) = "1" Then
                AlarmresSet(True)
                AlarmSet("Hızlı Yukselim Alarm")
                AlarmTipi = "Hizli"
            End If
            If Mid(alarmdurum1, 6, 1) = "1" Then
                AlarmresSet(True)
                AlarmSet("Liminigraf Batarya Alarm")
                AlarmTipi = "Batarya"
            End If

            ' As in SetupOku, a failure in the battery decode does not stop the rest.
            Try

                Dim volt, vdurum As String

                ' When the third character of byte 159's bit string is not "1", a "1" is prefixed
                ' to its hex text, which adds 256: "7F" becomes "17F" = 383.
                vdurum = DecVeri(159)
                vdurum = LongToBinary(vdurum, True)

                volt = "375"
                If Len(HexVeri(159)) = 1 Then HexVeri(159) = "0" & HexVeri(159)
                If Mid(vdurum, 3, 1) = "1" Then
                Else
                    HexVeri(159) = "1" & HexVeri(159)
                End If

                volt = Convert.ToInt32(HexVeri(159), 16)
                ' The voltage is 2560 / (1024 − value), so 383 gives 2560 / 641 ≈ 3.99. The first
                ' four characters are shown. vdurum keeps the first digit and the two after the
                ' separator, "399", whichever separator the culture prints.
                volt = Format(2560 / (1024 - Val(volt)), "0.000000")
                PilVoltSet(Mid(volt, 1, 4))
                vdurum = Mid(volt, 1, 1) & Mid(volt, 3, 2)

                PilDurumuSet(vdurum)

                ' The levels overwrite each other in rising order, so the highest threshold passed
                ' wins: 399 gives "Mükemmel", 330 gives "Kotü", and 315 or less stays "Pili
                ' Değiştirin".
                PilDurumSet("Pili Değiştirin")
                If vdurum > 315 Then PilDurumSet("Pili Değiştirin")
                If vdurum > 325 Then PilDurumSet("Kotü")
                If vdurum > 335 Then PilDurumSet("İyi")
                If vdurum > 345 Then PilDurumSet("Çok İyi")
                If vdurum > 358 Then PilDurumSet("Mükemmel")
            Catch ex As Exception
            End Try

            '---------------------Eşel---------------------------------------------------!
            If Len(HexVeri(22)) = 1 Then HexVeri(22) = "0" & HexVeri(22)
            degerlerihex = HexVeri(23) & HexVeri(22)

            EselSet(Convert.ToInt32(degerlerihex, 16))
            ' OrtUrt and Aralik are the reading count and reading interval; DosyaOl uses their
            ' product as the record interval.
            OrtUrtSet(DecVeri(24))
            AralikSet(DecVeri(25))
            BolenSet(DecVeri(33))

            '-------------------Kurulum---------------------------------!
            If Len(HexVeri(13)) = 1 Then HexVeri(13) = "0" & HexVeri(13)
            If Len(HexVeri(12)) = 1 Then HexVeri(12) = "0" & HexVeri(12)
            If Len(HexVeri(11)) = 1 Then HexVeri(11) = "0" & HexVeri(11)
            If Len(HexVeri(15)) = 1 Then HexVeri(15) = "0" & HexVeri(15)
            If Len(HexVeri(16)) = 1 Then HexVeri(16) = "0" & HexVeri(16)

            degerlerihex = HexVeri(13) & "/" & HexVeri(12) & "/" & HexVeri(11) & "  " & HexVeri(15) & ":" & HexVeri(16)
            Kurulumyil = Mid(degerlerihex, 7, 2)
            GunSayisi = degerlerihex

            gunhesapla()
            KurTarih = degerlerihex
            KurTarSet(degerlerihex)

            '------------------------------------Sıfırianlık--------------------------------------------------------!
            If Len(HexVeri(165)) = 1 Then HexVeri(165) = "0" & HexVeri(165)
            If Len(HexVeri(164)) = 1 Then HexVeri(164) = "0" & HexVeri(164)
            If Len(HexVeri(163)) = 1 Then HexVeri(163) = "0" & HexVeri(163)
            If Len(HexVeri(167)) = 1 Then HexVeri(167) = "0" & HexVeri(167)
            If Len(HexVeri(168)) = 1 Then HexVeri(168) = "0" & HexVeri(168)

            degerlerihex = HexVeri(165) & "/" & HexVeri(164) & "/" & HexVeri(163) & "  " & HexVeri(167) & ":" & HexVeri(168)
            LimTarSet(degerlerihex)
            '------------------------------Sıfırianlık-----------------------------!
            If Len(HexVeri(139)) = 1 Then HexVeri(139) = "0" & HexVeri(139)
            degerlerihex = HexVeri(140) & HexVeri(139)
            degerlerihex = Convert.ToInt32(degerlerihex, 16)

            ' The value is shown unsigned first and replaced only when eksicek is set.
            AnlikSevSet(degerlerihex)
            ' The replacement follows DosyaOl's sign rule, so 65436 becomes "-100". Here, however,
            ' other five-digit values keep their unsigned number, and no decimal point is
            ' inserted.
            If eksicek = True Then
                If Len(degerlerihex) = 5 Then
                    If Mid(degerlerihex, 1, 2) = 65 Then
                        AnlikSevSet(Val(65536) - Val(degerlerihex))
                        AnlikSevSet("-" & AnlikSev.Text)
                    Else
                        AnlikSevSet(degerlerihex)
                    End If
                Else
                    AnlikSevSet(degerlerihex)
                End If
            End If
            './---------------------Alarm Üst Alt Göster----------------------------!
            alarmayar = DecVeri(27)
            alarmayar = LongToBinary(alarmayar, True)
            If Mid(alarmayar, 3, 1) = "1" Then UstCheckSet(True) Else UstCheckSet(False)
            If Mid(alarmayar, 4, 1) = "1" Then AltCheckSet(True) Else AltCheckSet(False)
            If Mid(alarmayar, 5, 1) = "1" Then HizliCheckSet(True) Else HizliCheckSet(False)

            If Len(HexVeri(31)) = 1 Then HexVeri(31) = "0" & HexVeri(31)
            degerlerihex = HexVeri(32) & HexVeri(31)
            degerlerihex = Convert.ToInt32(degerlerihex, 16)

            UstAlarmSet(degerlerihex)

            If Len(HexVeri(29)) = 1 Then HexVeri(29) = "0" & HexVeri(29)
            degerlerihex = HexVeri(30) & HexVeri(29)
            degerlerihex = Convert.ToInt32(degerlerihex, 16)

            AltAlarmSet(degerlerihex)

            If Len(HexVeri(7)) = 1 Then HexVeri(7) = "0" & HexVeri(7)
            degerlerihex = HexVeri(8) & HexVeri(7)
            degerlerihex = Convert.ToInt32(degerlerihex, 16)

            HizAlarmSet(degerlerihex)

            '---------------------------------------------------------------------------------------------------!
            ' Read times: six-byte records from 64 (SetupOku's 62). FF first shows an empty slot.
            If Len(HexVeri(66)) = 1 Then HexVeri(66) = "0" & HexVeri(66)
            If Len(HexVeri(65)) = 1 Then HexVeri(65) = "0" & HexVeri(65)
            If Len(HexVeri(64)) = 1 Then HexVeri(64) = "0" & HexVeri(64)
            If Len(HexVeri(68)) = 1 Then HexVeri(68) = "0" & HexVeri(68)
            If Len(HexVeri(69)) = 1 Then HexVeri(69) = "0" & HexVeri(69)

            degerlerihex = HexVeri(66) & "/" & HexVeri(65) & "/" & HexVeri(64) & "  " & HexVeri(68) & ":" & HexVeri(69)
            ' Only the day text is tested for FF, so a slot with a valid day but FF elsewhere is
            ' still shown.
            If Mid(degerlerihex, 1, 2) = "FF" Then
                VerTar1Set("")
            Else
                VerTar1Set(degerlerihex)
            End If

            If Len(HexVeri(72)) = 1 Then HexVeri(72) = "0" & HexVeri(72)
            If Len(HexVeri(71)) = 1 Then HexVeri(71) = "0" & HexVeri(71)
            If Len(HexVeri(70)) = 1 Then HexVeri(70) = "0" & HexVeri(70)
            If Len(HexVeri(74)) = 1 Then HexVeri(74) = "0" & HexVeri(74)
            If Len(HexVeri(75)) = 1 Then HexVeri(75) = "0" & HexVeri(75)

            degerlerihex = HexVeri(72) & "/" & HexVeri(71) & "/" & HexVeri(70) & "  " & HexVeri(74) & ":" & HexVeri(75)
            If Mid(degerlerihex, 1, 2) = "FF" Then
                VerTar2Set("")
            Else
                VerTar2Set(degerlerihex)
            End If

            If Len(HexVeri(78)) = 1 Then HexVeri(78) = "0" & HexVeri(78)
            If Len(HexVeri(77)) = 1 Then HexVeri(77) = "0" & HexVeri(77)
            If Len(HexVeri(76)) = 1 Then HexVeri(76) = "0" & HexVeri(76)
            If Len(HexVeri(80)) = 1 Then HexVeri(80) = "0" & HexVeri(80)
            If Len(HexVeri(81)) = 1 Then HexVeri(81) = "0" & HexVeri(81)

            degerlerihex = HexVeri(78) & "/" & HexVeri(77) & "/" & HexVeri(76) & "  " & HexVeri(80) & ":" & HexVeri(81)
            If Mid(degerlerihex, 1, 2) = "FF" Then
                VerTar3Set("")
            Else
                VerTar3Set(degerlerihex)
            End If

            If Len(HexVeri(84)) = 1 Then HexVeri(84) = "0" & HexVeri(84)
            If Len(HexVeri(83)) = 1 Then HexVeri(83) = "0" & HexVeri(83)
            If Len(HexVeri(82)) = 1 Then HexVeri(82) = "0" & HexVeri(82)
            If Len(HexVeri(86)) = 1 Then HexVeri(86) = "0" & HexVeri(86)
            If Len(HexVeri(87)) = 1 Then HexVeri(87) = "0" & HexVeri(87)

            degerlerihex = HexVeri(84) & "/" & HexVeri(83) & "/" & HexVeri(82) & "  " & HexVeri(86) & ":" & HexVeri(87)
            If Mid(degerlerihex, 1, 2) = "FF" Then
                VerTar4Set("")
            Else
                VerTar4Set(degerlerihex)
            End If

            If Len(HexVeri(90)) = 1 Then HexVeri(90) = "0" & HexVeri(90)
            If Len(HexVeri(89)) = 1 Then HexVeri(89) = "0" & HexVeri(89)
            If Len(HexVeri(88)) = 1 Then HexVeri(88) = "0" & HexVeri(88)
            If Len(HexVeri(92)) = 1 Then HexVeri(92) = "0" & HexVeri(92)
            If Len(HexVeri(93)) = 1 Then HexVeri(93) = "0" & HexVeri(93)

            degerlerihex = HexVeri(90) & "/" & HexVeri(89) & "/" & HexVeri(88) & "  " & HexVeri(92) & ":" & HexVeri(93)
            If Mid(degerlerihex, 1, 2) = "FF" Then
                VerTar5Set("")
            Else
                VerTar5Set(degerlerihex)
            End If

            '-----------------------------------------Ring--Yağmur Sayac Değerleri Hafızalar--------------------------------------------------------'
            ' Call times: the same layout from 34 (SetupOku's 32).
            If Len(HexVeri(36)) = 1 Then HexVeri(36) = "0" & HexVeri(36)
            If Len(HexVeri(34)) = 1 Then HexVeri(34) = "0" & HexVeri(34)
            If Len(HexVeri(35)) = 1 Then HexVeri(35) = "0" & HexVeri(35)
            If Len(HexVeri(38)) = 1 Then HexVeri(38) = "0" & HexVeri(38)
            If Len(HexVeri(39)) = 1 Then HexVeri(39) = "0" & HexVeri(39)

            degerlerihex = HexVeri(36) & "/" & HexVeri(35) & "/" & HexVeri(34) & "  " & HexVeri(38) & ":" & HexVeri(39)
            ' The call-time slots use the same rule as the read times: an FF day clears the box.
            If Mid(degerlerihex, 1, 2) = "FF" Then
                Ring1Set("")
            Else
                Ring1Set(degerlerihex)
            End If

            If Len(HexVeri(41)) = 1 Then HexVeri(41) = "0" & HexVeri(41)
            If Len(HexVeri(42)) = 1 Then HexVeri(42) = "0" & HexVeri(42)
            If Len(HexVeri(40)) = 1 Then HexVeri(40) = "0" & HexVeri(40)
            If Len(HexVeri(44)) = 1 Then HexVeri(44) = "0" & HexVeri(44)
            If Len(HexVeri(45)) = 1 Then HexVeri(45) = "0" & HexVeri(45)

            degerlerihex = HexVeri(42) & "/" & HexVeri(41) & "/" & HexVeri(40) & "  " & HexVeri(44) & ":" & HexVeri(45)
            If Mid(degerlerihex, 1, 2) = "FF" Then
                Ring2Set("")
            Else
                Ring2Set(degerlerihex)
            End If

            If Len(HexVeri(48)) = 1 Then HexVeri(48) = "0" & HexVeri(48)
            If Len(HexVeri(47)) = 1 Then HexVeri(47) = "0" & HexVeri(47)
            If Len(HexVeri(46)) = 1 Then HexVeri(46) = "0" & HexVeri(46)
            If Len(HexVeri(50)) = 1 Then HexVeri(50) = "0" & HexVeri(50)
            If Len(HexVeri(51)) = 1 Then HexVeri(51) = "0" & HexVeri(51)

            degerlerihex = HexVeri(48) & "/" & HexVeri(47) & "/" & HexVeri(46) & "  " & HexVeri(50) & ":" & HexVeri(51)
            If Mid(degerlerihex, 1, 2) = "FF" Then
                Ring3Set("")
            Else
                Ring3Set(degerlerihex)
            End If

            If Len(HexVeri(54)) = 1 Then HexVeri(54) = "0" & HexVeri(54)
            If Len(HexVeri(53)) = 1 Then HexVeri(53) = "0" & HexVeri(53)
            If Len(HexVeri(52)) = 1 Then HexVeri(52) = "0" & HexVeri(52)
            If Len(HexVeri(56)) = 1 Then HexVeri(56) = "0" & HexVeri(56)
            If Len(HexVeri(57)) = 1 Then HexVeri(57) = "0" & HexVeri(57)

            degerlerihex = HexVeri(54) & "/" & HexVeri(53) & "/" & HexVeri(52) & "  " & HexVeri(56) & ":" & HexVeri(57)
            If Mid(degerlerihex, 1, 2) = "FF" Then
                Ring4Set("")
            Else
                Ring4Set(degerlerihex)
            End If

            If Len(HexVeri(60)) = 1 Then HexVeri(60) = "0" & HexVeri(60)
            If Len(HexVeri(59)) = 1 Then HexVeri(59) = "0" & HexVeri(59)
            If Len(HexVeri(58)) = 1 Then HexVeri(58) = "0" & HexVeri(58)
            If Len(HexVeri(62)) = 1 Then HexVeri(62) = "0" & HexVeri(62)
            If Len(HexVeri(63)) = 1 Then HexVeri(63) = "0" & HexVeri(63)

            degerlerihex = HexVeri(60) & "/" & HexVeri(59) & "/" & HexVeri(58) & "  " & HexVeri(62) & ":" & HexVeri(63)
            If Mid(degerlerihex, 1, 2) = "FF" Then
                Ring5Set("")
            Else
                Ring5Set(degerlerihex)
            End If

            ' The serial number is the two-byte value at 170–171, and byte 172 gives the device
            ' type code.
            If Len(HexVeri(170)) = 1 Then HexVeri(170) = "0" & HexVeri(170)
            degerlerihex = HexVeri(171) & HexVeri(170)
            degerlerihex = Convert.ToInt32(degerlerihex, 16)
            ' DosyaOl writes the type into the report, so it is kept here as SetupOku keeps it.
            CihazType = "Optik"
            ' Codes 17 and 11 are written as optical and 33 as pressure-sensor. Any other code
            ' leaves SeriNo untouched and CihazType "Optik".
            If DecVeri(172) = "17" Or DecVeri(172) = "11" Then SeriNoSet(degerlerihex & "   Optik Kodlu Limnigraf")
            If DecVeri(172) = "33" Then
                SeriNoSet(degerlerihex & "   Basınc Sensörlü Limnigraf")
                CihazType = "Basinc"
            End If

        Catch ex As Exception
            ' As ResetVeriSetup: give the user the buttons back after a failed decode.
            AktarDurdurVisSet(False)
            VeriOkuEnabSet(True)
            ' Fields set before the failing step stay shown, and the remaining ones keep their
            ' earlier values.
            MsgBox("#HATA02#  Limnigrafdan Bilgi Eksik Geldi", MsgBoxStyle.Information)
        End Try

    End Sub

End Class
