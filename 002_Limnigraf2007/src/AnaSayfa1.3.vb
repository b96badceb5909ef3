' Fills the form's setup display from a block of device values and shows an alarm or error message
' when the data asks for it. HexVeri entries are handled as hexadecimal strings and DecVeri
' entries as decimal text, and SetupOku turns them into station, memory, date, unit, alarm,
' battery, level and device-type fields. Two-byte numbers are built by padding the lower-index
' entry to two digits and putting the higher-index entry in front before Convert.ToInt32 with base
' 16. Each date joins five entries as three slash-separated parts and an hour:minute part. Padding
' is written back into HexVeri, so the array changes in place. The method also sets the shared
' members IstasyonAdi, HafizaDur, Verigec, AlarmTipi, CihazType and SeriNumara for the rest of the
' form.
Partial Public Class AnaSayfa1
    Inherits System.Windows.Forms.Form

    Sub SetupOku()
        ' Timeout is turned off before any parsing, so it stays off whether the block below
        ' succeeds or lands in the catch.
        Timeout.Enabled = False

        Try
            Bolge.Text = DecVeri(16)
            Havza.Text = DecVeri(17)

            Dim DegerTrim As String
            Dim DegerTrimD As String
            Dim Sayfa As Integer
            Dim HSure As String
            Dim HizTarih As String

            ' The low byte must be two digits before the high byte is put in front, or the digits
            ' shift. For example, high "1" and low "F4" give "1F4" = 500, while high "1" and low
            ' "3" must become "103" = 259, not "13" = 19. The high byte needs no padding because a
            ' leading zero does not change the value.
            If Len(HexVeri(18)) = 1 Then
                HexVeri(18) = "0" & HexVeri(18)
            End If
            DegerTrim = HexVeri(19) & HexVeri(18)
            Istasyom.Text = Convert.ToInt32(DegerTrim, 16)
            ' IstasyonAdi receives the station number as decimal text, not the raw hex.
            IstasyonAdi = Istasyom.Text

            '***********************************Hafıza Durumu ***** Hafıza Durumu

            If Len(HexVeri(153)) = 1 Then
                HexVeri(153) = "0" & HexVeri(153)
            End If
            DegerTrimD = HexVeri(154) & HexVeri(153)
            ' Entry 155 picks a block of 32768 bytes: A1 through AF in steps of 2 give blocks 0 to
            ' 7. Any other value leaves Sayfa at its Integer default of 0.
            If HexVeri(155) = "A1" Then
                Sayfa = 0
            End If
            If HexVeri(155) = "A3" Then
                Sayfa = 1
            End If
            If HexVeri(155) = "A5" Then
                Sayfa = 2
            End If
            If HexVeri(155) = "A7" Then
                Sayfa = 3
            End If
            If HexVeri(155) = "A9" Then
                Sayfa = 4
            End If
            If HexVeri(155) = "AB" Then
                Sayfa = 5
            End If
            If HexVeri(155) = "AD" Then
                Sayfa = 6
            End If
            If HexVeri(155) = "AF" Then
                Sayfa = 7
            End If
            Sayfa = Val(Sayfa) * 32768
            HafizaDur = Convert.ToInt32(DegerTrimD, 16)
            ' Worked example: entry 155 "A3" gives Sayfa 1 * 32768 = 32768. Entries 154/153
            ' "10"/"00" give 0x1000 = 4096, so HafizaDur is 36864 and HDeger shows "36864 Byte".
            HafizaDur = Val(HafizaDur) + Val(Sayfa)
            HDeger.Text = HafizaDur
            HDeger.Text = HDeger.Text & " Byte"
            HafizaDurum.Value = HafizaDur
            '*************************************************************************************
            '*************************Ayarlanmisn *****  SonTarih                 
            If Len(HexVeri(147)) = 1 Then
                HexVeri(147) = "0" & HexVeri(147)
            End If
            If Len(HexVeri(148)) = 1 Then
                HexVeri(148) = "0" & HexVeri(148)
            End If
            If Len(HexVeri(149)) = 1 Then
                HexVeri(149) = "0" & HexVeri(149)
            End If
            If Len(HexVeri(151)) = 1 Then
                HexVeri(151) = "0" & HexVeri(151)
            End If
            If Len(HexVeri(152)) = 1 Then
                HexVeri(152) = "0" & HexVeri(152)
            End If
            ' The five entries 147, 148, 149, 151 and 152 are shown in the order 149/148/147 and
            ' 151:152. Entry 150 is not used.
            DegerTrim = HexVeri(149) & "/" & HexVeri(148) & "/" & HexVeri(147) & "  " & HexVeri(151) & ":" & HexVeri(152)
            ' An "FF" in any of the four tested parts stops the VeriOku and DataTime timers and
            ' shows #HATA09#. SonTarih is still filled and parsing continues.
            If HexVeri(149) = "FF" Or HexVeri(148) = "FF" Or HexVeri(147) = "FF" Or HexVeri(151) = "FF" Then
                VeriOku.Enabled = False ' Zamanlıcıyı Kapat 
                DataTime.Enabled = False
                MsgBox("#HATA09#  Limnigrafdan Düzgün Bilgi Gelmedi", MsgBoxStyle.Information)
            End If
            SonTarih.Text = DegerTrim
            '****************************************************************************
            Birim.Text = "cm"
            ' Padding is needed because Mid reads the second character as the unit digit, so "3"
            ' must become "03".
            If Len(HexVeri(136)) = 1 Then
                HexVeri(136) = "0" & HexVeri(136)
            End If
            ' The low hex digit of entry 136 picks the unit: 3 gives cm, 0 gives mm and 4 gives
            ' 2mm. Any other digit keeps the cm default set just above. For example, "B3" shows cm
            ' with RS485 "Açık".
            If Mid(HexVeri(136), 2, 1) = "3" Then
                Birim.Text = "cm"
            End If
            If Mid(HexVeri(136), 2, 1) = "0" Then
                Birim.Text = "mm"
            End If
            If Mid(HexVeri(136), 2, 1) = "4" Then
                Birim.Text = "2mm"
            End If
            If Mid(HexVeri(136), 1, 1) = "B" Then
                RS485.Text = "Açık"
            Else
                RS485.Text = "Kapalı"
            End If
            '*************************Maksimum  Zamanı Okunacaktır 
            If Len(HexVeri(143)) = 1 Then
                HexVeri(143) = "0" & HexVeri(143)
            End If
            DegerTrim = HexVeri(144) & HexVeri(143)
            ' The number comes from entries 144/143. The two entries after it are appended
            ' unconverted, in the order 146:145. For example, 250 with 145 = "5" and 146 = "A"
            ' shows "250 0A:05".
            Maksimum.Text = Convert.ToInt32(DegerTrim, 16)
            DegerTrim = HexVeri(145)
            If Len(DegerTrim) = 1 Then
                DegerTrim = "0" & DegerTrim
            End If
            DegerTrimD = HexVeri(146)
            If Len(DegerTrimD) = 1 Then
                DegerTrimD = "0" & DegerTrimD
            End If
            Maksimum.Text = Maksimum.Text & " " & DegerTrimD & ":" & DegerTrim

            If Len(HexVeri(139)) = 1 Then
                HexVeri(139) = "0" & HexVeri(139)
            End If
            DegerTrim = HexVeri(140) & HexVeri(139)
            ' Same layout as Maksimum, one block lower: the value comes from 140/139 and the pair
            ' appended after it is 142:141.
            Minumum.Text = Convert.ToInt32(DegerTrim, 16)
            DegerTrim = HexVeri(141)
            If Len(DegerTrim) = 1 Then
                DegerTrim = "0" & DegerTrim
            End If
            DegerTrimD = HexVeri(142)
            If Len(DegerTrimD) = 1 Then
                DegerTrimD = "0" & DegerTrimD
            End If
            Minumum.Text = Minumum.Text & " " & DegerTrimD & ":" & DegerTrim

            '*************************Minumum  Zamanı Okunacaktır 

            DegerTrim = DecVeri(156)
            ' Character positions 3 to 6 of the string LongToBinary returns each raise one alarm.
            ' When several are set, the later test wins for AlarmText and AlarmTipi, so a battery
            ' flag overrides the others. If none is "1", these controls keep their previous state.
            DegerTrim = LongToBinary(DegerTrim, True)
            Verigec = DegerTrim
            If Mid(DegerTrim, 3, 1) = "1" Then
                AlarmReset.Enabled = True  ' Alarm Reset Açılsın 
                AlarmText.Text = "Taşkın Alarm"
                FlashZaman.Enabled = True
                AlarmTipi = "Yuksek"
            End If
            If Mid(DegerTrim, 4, 1) = "1" Then
                AlarmReset.Enabled = True  ' Alarm Reset Açılsın 
                AlarmText.Text = "Düşük Alarm"
                FlashZaman.Enabled = True
                AlarmTipi = "Dusuk"
            End If
            If Mid(DegerTrim, 5, 1) = "1" Then
                AlarmReset.Enabled = True  ' Alarm Reset Açılsın 
                AlarmText.Text = "Hızlı Yukselim Alarm"
                FlashZaman.Enabled = True
                AlarmTipi = "Hizli"
            End If
            If Mid(DegerTrim, 6, 1) = "1" Then
                AlarmReset.Enabled = True  ' Alarm Reset Açılsın 
                AlarmText.Text = "Liminigraf Batarya Alarm"
                FlashZaman.Enabled = True
                AlarmTipi = "Batarya"
            End If
            If Mid(DegerTrim, 8, 1) = "1" Then
            End If

            '************************************************************************************
            Try
                ' This inner Try swallows any error, so a bad battery byte leaves the battery
                ' display unchanged but does not stop the rest of the setup from loading.
                DegerTrimD = DecVeri(157)
                DegerTrimD = LongToBinary(DegerTrimD, True)
                Dim YeniAdet As String
                YeniAdet = "375"
                ' Padding comes before the "1" prefix below, so the prefixed value always has
                ' three hex digits.
                If Len(HexVeri(157)) = 1 Then
                    HexVeri(157) = "0" & HexVeri(157)
                End If
                If Mid(DegerTrimD, 3, 1) = "1" Then
                Else
                    ' When bit 3 of the binary string is clear, "1" is put in front, which adds
                    ' 0x100 to a two-digit hex value. A single-digit value such as "7" is padded
                    ' first, so it becomes "107".
                    HexVeri(157) = "1" & HexVeri(157)
                End If
                ' Worked example: entry 157 "48" with position 3 clear becomes "148" = 328. 2560 /
                ' (1024 - 328) = 3.678161, so Label16 shows "3.67" and YeniAdet becomes "3" & "67"
                ' = 367.
                YeniAdet = Convert.ToInt32(HexVeri(157), 16) ' Sayac degeri 
                YeniAdet = Format(2560 / (1024 - Val(YeniAdet)), "0.000000")
                Label16.Text = Mid(YeniAdet, 1, 4)   ' Volt yazdırma 
                ' This assumes a single digit before the decimal separator, then takes the two
                ' digits after it, turning the volt text into a three-digit number for PilDurumu
                ' and the thresholds below.
                YeniAdet = Mid(YeniAdet, 1, 1) & Mid(YeniAdet, 3, 2)
                PilDurumu.Value = YeniAdet
                ' Thresholds run in rising order, so the highest one passed sets the text. At 315
                ' or below Label34 shows the lowest text.
                Label34.Text = "Pili Değiştirin"
                If YeniAdet > 315 Then
                    Label34.Text = "Pili Değiştirin"
                End If
                If YeniAdet > 325 Then
                    Label34.Text = "Kotü"
                End If
                If YeniAdet > 335 Then
                    Label34.Text = "İyi"
                End If
                If YeniAdet > 345 Then
                    Label34.Text = "Çok İyi"
                End If
                If YeniAdet > 358 Then
                    Label34.Text = "Mükemmel"
                End If
            Catch ex As Exception

            End Try
            '************************************************************************************
            '****************************************************************************************
            '  Eşel Yazıyoruz
            '*******************************************************************
            If Len(HexVeri(20)) = 1 Then
                HexVeri(20) = "0" & HexVeri(20)
            End If
            Dim ilkval As Integer
            ilkval = 7
            ' Esel comes from entries 21/20, using the same two-byte pairing.
            DegerTrim = HexVeri(21) & HexVeri(20)
            Esel.Text = Convert.ToInt32(DegerTrim, 16)
            ' OrtUrt, Aralik and Bolen take DecVeri text directly, without hex conversion.
            OrtUrt.Text = DecVeri(22)
            Aralik.Text = DecVeri(23)
            Bolen.Text = DecVeri(31)
            If Len(HexVeri(11)) = 1 Then
                HexVeri(11) = "0" & HexVeri(11)
            End If
            If Len(HexVeri(10)) = 1 Then
                HexVeri(10) = "0" & HexVeri(10)
            End If
            If Len(HexVeri(9)) = 1 Then
                HexVeri(9) = "0" & HexVeri(9)
            End If
            If Len(HexVeri(13)) = 1 Then
                HexVeri(13) = "0" & HexVeri(13)
            End If
            If Len(HexVeri(14)) = 1 Then
                HexVeri(14) = "0" & HexVeri(14)
            End If
            ' KurTar uses the block from 9 to 14 but skips entry 12, shown as 11/10/9 and 13:14.
            DegerTrim = HexVeri(11) & "/" & HexVeri(10) & "/" & HexVeri(9) & "  " & HexVeri(13) & ":" & HexVeri(14)
            KurTar.Text = DegerTrim
            '*********************************************************************************************************
            '***********************************************************************************************
            If Len(HexVeri(163)) = 1 Then
                HexVeri(163) = "0" & HexVeri(163)
            End If
            If Len(HexVeri(162)) = 1 Then
                HexVeri(162) = "0" & HexVeri(162)
            End If
            If Len(HexVeri(161)) = 1 Then
                HexVeri(161) = "0" & HexVeri(161)
            End If
            If Len(HexVeri(165)) = 1 Then
                HexVeri(165) = "0" & HexVeri(165)
            End If
            If Len(HexVeri(166)) = 1 Then
                HexVeri(166) = "0" & HexVeri(166)
            End If
            ' LimTar uses the block from 161 to 166, skipping 164, in the same layout as KurTar.
            DegerTrim = HexVeri(163) & "/" & HexVeri(162) & "/" & HexVeri(161) & "  " & HexVeri(165) & ":" & HexVeri(166)
            LimTar.Text = DegerTrim
            '***********************************************************************************************
            'Anlık Seviye Okunmaktadır 
            '*******************************************************************
            If Len(HexVeri(137)) = 1 Then
                HexVeri(137) = "0" & HexVeri(137)
            End If
            ' The level comes from entries 138/137. It is first shown unsigned, and the eksicek
            ' branch below may replace it with a negative value.
            DegerTrim = HexVeri(138) & HexVeri(137)
            DegerTrim = Convert.ToInt32(DegerTrim, 16)
            AnlikSev.Text = DegerTrim
            ' With eksicek set, a five-digit decimal starting with "65" is read as a wrapped
            ' negative. For example, 0xFFF6 = 65526 gives 65536 - 65526 = 10, shown as "-10". Only
            ' 65000 to 65535 are treated this way, so the shown negatives run from -1 to -536.
            If eksicek = True Then
                If Len(DegerTrim) = 5 Then
                    If Mid(DegerTrim, 1, 2) = 65 Then
                        AnlikSev.Text = Val(65536) - Val(DegerTrim)
                        AnlikSev.Text = "-" & AnlikSev.Text
                    Else
                        AnlikSev.Text = DegerTrim
                    End If
                Else
                    AnlikSev.Text = DegerTrim
                End If
            End If

            '********************************************************* Alarm Kayıtları 
            DegerTrim = DecVeri(25)
            ' Positions 3, 4 and 5 of this string set the upper, lower and fast alarm boxes, the
            ' same positions that raise the live alarms from DecVeri(156) above.
            DegerTrim = LongToBinary(DegerTrim, True)
            Verigec = DegerTrim
            ' Each box is ticked when its bit is set and cleared when its bit is clear.
            If Mid(DegerTrim, 3, 1) = "1" Then
                UstAlarmcheck.Checked = True
            Else
                UstAlarmcheck.Checked = False
            End If
            If Mid(DegerTrim, 4, 1) = "1" Then
                AltAlarmCheck.Checked = True
            Else
                AltAlarmCheck.Checked = False
            End If
            If Mid(DegerTrim, 5, 1) = "1" Then
                HizliAlarmCheck.Checked = True
            Else
                HizliAlarmCheck.Checked = False
            End If
            ' Üst Alarm 
            If Len(HexVeri(29)) = 1 Then
                HexVeri(29) = "0" & HexVeri(29)
            End If
            ' The upper alarm comes from 30/29, the lower from 28/27 and the fast alarm from 6/5,
            ' each as a two-byte hex value shown in decimal.
            DegerTrim = HexVeri(30) & HexVeri(29)
            DegerTrim = Convert.ToInt32(DegerTrim, 16)
            UstAlarm.Text = DegerTrim
            ' Alt Alarm 
            If Len(HexVeri(27)) = 1 Then
                HexVeri(27) = "0" & HexVeri(27)
            End If
            DegerTrim = HexVeri(28) & HexVeri(27)
            DegerTrim = Convert.ToInt32(DegerTrim, 16)
            AltAlarm.Text = DegerTrim

            'Hizli Alarm 
            If Len(HexVeri(5)) = 1 Then
                HexVeri(5) = "0" & HexVeri(5)
            End If
            DegerTrim = HexVeri(6) & HexVeri(5)
            DegerTrim = Convert.ToInt32(DegerTrim, 16)
            HizAlarm.Text = DegerTrim

            '**************************************************************************************************
            If Len(HexVeri(64)) = 1 Then
                HexVeri(64) = "0" & HexVeri(64)
            End If
            If Len(HexVeri(63)) = 1 Then
                HexVeri(63) = "0" & HexVeri(63)
            End If
            If Len(HexVeri(62)) = 1 Then
                HexVeri(62) = "0" & HexVeri(62)
            End If
            If Len(HexVeri(66)) = 1 Then
                HexVeri(66) = "0" & HexVeri(66)
            End If
            If Len(HexVeri(67)) = 1 Then
                HexVeri(67) = "0" & HexVeri(67)
            End If
            ' Five dated entries follow, each a six-entry block starting at 62, 68, 74, 80 and 86.
            ' Within a block, entries 2, 1 and 0 form the slash part and 4 and 5 the time; entry 3
            ' is skipped.
            HizTarih = HexVeri(64) & "/" & HexVeri(63) & "/" & HexVeri(62) & "  " & HexVeri(66) & ":" & HexVeri(67)
            ' An "FF" in the first shown entry leaves the field blank.
            If Mid(HizTarih, 1, 2) = "FF" Then
                VerTar1.Text = ""
            Else
                VerTar1.Text = HizTarih
            End If

            If Len(HexVeri(70)) = 1 Then
                HexVeri(70) = "0" & HexVeri(70)
            End If
            If Len(HexVeri(69)) = 1 Then
                HexVeri(69) = "0" & HexVeri(69)
            End If
            If Len(HexVeri(68)) = 1 Then
                HexVeri(68) = "0" & HexVeri(68)
            End If
            If Len(HexVeri(72)) = 1 Then
                HexVeri(72) = "0" & HexVeri(72)
            End If
            If Len(HexVeri(73)) = 1 Then
                HexVeri(73) = "0" & HexVeri(73)
            End If
            HizTarih = HexVeri(70) & "/" & HexVeri(69) & "/" & HexVeri(68) & "  " & HexVeri(72) & ":" & HexVeri(73)
            If Mid(HizTarih, 1, 2) = "FF" Then
                VerTar2.Text = ""
            Else
                VerTar2.Text = HizTarih
            End If

            If Len(HexVeri(76)) = 1 Then
                HexVeri(76) = "0" & HexVeri(76)
            End If
            If Len(HexVeri(75)) = 1 Then
                HexVeri(75) = "0" & HexVeri(75)
            End If
            If Len(HexVeri(74)) = 1 Then
                HexVeri(74) = "0" & HexVeri(74)
            End If
            If Len(HexVeri(78)) = 1 Then
                HexVeri(78) = "0" & HexVeri(78)
            End If
            If Len(HexVeri(79)) = 1 Then
                HexVeri(79) = "0" & HexVeri(79)
            End If
            HizTarih = HexVeri(76) & "/" & HexVeri(75) & "/" & HexVeri(74) & "  " & HexVeri(78) & ":" & HexVeri(79)
            If Mid(HizTarih, 1, 2) = "FF" Then
                VerTar3.Text = ""
            Else
                VerTar3.Text = HizTarih
            End If

            If Len(HexVeri(82)) = 1 Then
                HexVeri(82) = "0" & HexVeri(82)
            End If
            If Len(HexVeri(81)) = 1 Then
                HexVeri(81) = "0" & HexVeri(81)
            End If
            If Len(HexVeri(80)) = 1 Then
                HexVeri(80) = "0" & HexVeri(80)
            End If

            If Len(HexVeri(84)) = 1 Then
                HexVeri(84) = "0" & HexVeri(84)
            End If
            If Len(HexVeri(85)) = 1 Then
                HexVeri(85) = "0" & HexVeri(85)
            End If
            HizTarih = HexVeri(82) & "/" & HexVeri(81) & "/" & HexVeri(80) & "  " & HexVeri(84) & ":" & HexVeri(85)
            If Mid(HizTarih, 1, 2) = "FF" Then
                VerTar4.Text = ""
            Else
                VerTar4.Text = HizTarih
            End If

            If Len(HexVeri(88)) = 1 Then
                HexVeri(88) = "0" & HexVeri(88)
            End If
            If Len(HexVeri(87)) = 1 Then
                HexVeri(87) = "0" & HexVeri(87)
            End If
            If Len(HexVeri(86)) = 1 Then
                HexVeri(86) = "0" & HexVeri(86)
            End If
            If Len(HexVeri(90)) = 1 Then
                HexVeri(90) = "0" & HexVeri(90)
            End If
            If Len(HexVeri(91)) = 1 Then
                HexVeri(91) = "0" & HexVeri(91)
            End If
            HizTarih = HexVeri(88) & "/" & HexVeri(87) & "/" & HexVeri(86) & "  " & HexVeri(90) & ":" & HexVeri(91)
            If Mid(HizTarih, 1, 2) = "FF" Then
                VerTar5.Text = ""
            Else
                VerTar5.Text = HizTarih
            End If

            '*******************************************************************
            '*****************************************************
            ' Halka 1
            '*****************************************************
            If Len(HexVeri(34)) = 1 Then
                HexVeri(34) = "0" & HexVeri(34)
            End If
            If Len(HexVeri(32)) = 1 Then
                HexVeri(32) = "0" & HexVeri(32)
            End If
            If Len(HexVeri(33)) = 1 Then
                HexVeri(33) = "0" & HexVeri(33)
            End If
            '**********************************
            If Len(HexVeri(36)) = 1 Then
                HexVeri(36) = "0" & HexVeri(36)
            End If
            If Len(HexVeri(37)) = 1 Then
                HexVeri(37) = "0" & HexVeri(37)
            End If
            ' The five Ring fields use the same six-entry layout as the VerTar fields, with blocks
            ' starting at 32, 38, 44, 50 and 56. An "FF" in the first part likewise blanks the
            ' field.
            HSure = HexVeri(34) & "/" & HexVeri(33) & "/" & HexVeri(32) & "  " & HexVeri(36) & ":" & HexVeri(37)
            If Mid(HSure, 1, 2) = "FF" Then
                Ring1.Text = ""
            Else
                Ring1.Text = HSure
            End If

            If Len(HexVeri(39)) = 1 Then
                HexVeri(39) = "0" & HexVeri(39)
            End If
            If Len(HexVeri(40)) = 1 Then
                HexVeri(40) = "0" & HexVeri(40)
            End If
            If Len(HexVeri(38)) = 1 Then
                HexVeri(38) = "0" & HexVeri(38)
            End If
            If Len(HexVeri(42)) = 1 Then
                HexVeri(42) = "0" & HexVeri(42)
            End If
            If Len(HexVeri(43)) = 1 Then
                HexVeri(43) = "0" & HexVeri(43)
            End If
            HSure = HexVeri(40) & "/" & HexVeri(39) & "/" & HexVeri(38) & "  " & HexVeri(42) & ":" & HexVeri(43)
            If Mid(HSure, 1, 2) = "FF" Then
                Ring2.Text = ""
            Else
                Ring2.Text = HSure
            End If

            If Len(HexVeri(46)) = 1 Then
                HexVeri(46) = "0" & HexVeri(46)
            End If
            If Len(HexVeri(45)) = 1 Then
                HexVeri(45) = "0" & HexVeri(45)
            End If
            If Len(HexVeri(44)) = 1 Then
                HexVeri(44) = "0" & HexVeri(44)
            End If
            If Len(HexVeri(48)) = 1 Then
                HexVeri(48) = "0" & HexVeri(48)
            End If
            If Len(HexVeri(49)) = 1 Then
                HexVeri(49) = "0" & HexVeri(49)
            End If
            HSure = HexVeri(46) & "/" & HexVeri(45) & "/" & HexVeri(44) & "  " & HexVeri(48) & ":" & HexVeri(49)
            If Mid(HSure, 1, 2) = "FF" Then
                Ring3.Text = ""
            Else
                Ring3.Text = HSure
            End If

            If Len(HexVeri(52)) = 1 Then
                HexVeri(52) = "0" & HexVeri(52)
            End If
            If Len(HexVeri(51)) = 1 Then
                HexVeri(51) = "0" & HexVeri(51)
            End If
            If Len(HexVeri(50)) = 1 Then
                HexVeri(50) = "0" & HexVeri(50)
            End If
            If Len(HexVeri(54)) = 1 Then
                HexVeri(54) = "0" & HexVeri(54)
            End If
            If Len(HexVeri(55)) = 1 Then
                HexVeri(55) = "0" & HexVeri(55)
            End If
            HSure = HexVeri(52) & "/" & HexVeri(51) & "/" & HexVeri(50) & "  " & HexVeri(54) & ":" & HexVeri(55)
            If Mid(HSure, 1, 2) = "FF" Then
                Ring4.Text = ""
            Else
                Ring4.Text = HSure
            End If

            If Len(HexVeri(58)) = 1 Then
                HexVeri(58) = "0" & HexVeri(58)
            End If
            If Len(HexVeri(57)) = 1 Then
                HexVeri(57) = "0" & HexVeri(57)
            End If
            If Len(HexVeri(56)) = 1 Then
                HexVeri(56) = "0" & HexVeri(56)
            End If
            If Len(HexVeri(60)) = 1 Then
                HexVeri(60) = "0" & HexVeri(60)
            End If
            If Len(HexVeri(61)) = 1 Then
                HexVeri(61) = "0" & HexVeri(61)
            End If
            HSure = HexVeri(58) & "/" & HexVeri(57) & "/" & HexVeri(56) & "  " & HexVeri(60) & ":" & HexVeri(61)
            If Mid(HSure, 1, 2) = "FF" Then
                Ring5.Text = ""
            Else
                Ring5.Text = HSure
            End If
            '***************************************************************************************************
            ' Optik Veya Basınc Olup Olmadığını Kontrol Etmeliyiz.

            ' cihaz 11 ise Optik  17 E PRom 
            If Len(HexVeri(168)) = 1 Then
                HexVeri(168) = "0" & HexVeri(168)
            End If
            ' The serial number comes from entries 169/168. DecVeri(170) then picks the device
            ' text: "17" or "11" means optical and "33" means pressure.
            DegerTrim = HexVeri(169) & HexVeri(168)
            DegerTrim = Convert.ToInt32(DegerTrim, 16)
            ' CihazType starts as "Optik", so any code other than "33" leaves it Optik. For codes
            ' other than 17, 11 and 33, SeriNoTipi keeps its old text.
            CihazType = "Optik"
            If DecVeri(170) = "17" Or DecVeri(170) = "11" Then
                SeriNoTipi.Text = DegerTrim & "   Optik Kodlu Limnigraf"
            End If
            If DecVeri(170) = "33" Then
                SeriNoTipi.Text = DegerTrim & "   Basınc Sensörlü Limnigraf"
                CihazType = "Basinc"
            End If
            ' SeriNumara is set whichever type code arrived.
            SeriNumara = DegerTrim

        Catch ex As Exception
            ' Any exception in the outer block lands here, such as Convert.ToInt32 meeting a
            ' non-hex string. The ReadTime, Timeout and DataTime timers stop, #HATA02# is shown,
            ' and fields filled before the failure keep their new values.
            ReadTime.Enabled = False
            Timeout.Enabled = False
            DataTime.Enabled = False
            MsgBox("#HATA02#  Limnigrafdan Bilgi Eksik Geldi", MsgBoxStyle.Information)
        End Try
    End Sub
End Class
