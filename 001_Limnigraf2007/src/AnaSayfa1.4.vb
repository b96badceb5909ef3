' Decodes a setup reply from the limnigraph into the form's labels, checkboxes and class fields.
' SetupOku reads fixed byte positions from two parallel arrays of the same reply: HexVeri holds
' each byte as hex text and DecVeri holds it as decimal text. Multi-byte numbers are little-endian
' pairs. Each is rebuilt as the high byte's text followed by the zero-padded low byte, then parsed
' with Convert.ToInt32 in base 16. Dates are shown as raw hex digits, and flag bytes are expanded
' with LongToBinary and tested by character position. The method also stores IstasyonAdi,
' HafizaDur, Verigec, AlarmTipi, CihazType and SeriNumara in class fields.
Imports System.Math
Imports System.Convert
Imports System.IO.Ports

Partial Public Class AnaSayfa1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Needs HexVeri and DecVeri to hold a full reply. Each hex entry it uses is padded to two
    ''' digits in place, so the arrays are left modified. An exception in the outer Try stops the
    ''' timers and reports #Error02#. Controls already filled keep their new values and later ones
    ''' keep their old values.
    ''' </summary>
    Public Sub SetupOku()

        ' Timeout is stopped before decoding starts, and nothing in this method turns it back on.
        Timeout.Enabled = False

        Dim HD As String
        Dim HafizaD As Integer
        Dim LDataType As String
        Dim FF As String
        Dim GG As String

        Try

            ' Single bytes are shown as their decimal value, without conversion.
            Bolge.Text = DecVeri(16)
            Havza.Text = DecVeri(17)

            ' Padding the low byte is required. With a low byte of 5 and a high byte of 1, the
            ' unpadded text "15" would parse as 21 instead of "105" = 261. The high byte leads the
            ' string, so it needs no padding.
            If Len(HexVeri(18)) = 1 Then
                HexVeri(18) = "0" + HexVeri(18)
            End If

            HD = HexVeri(19) + HexVeri(18)

            Istasyom.Text = CStr(Convert.ToInt32(HD, 16))
            IstasyonAdi = Istasyom.Text   'Istasyon Numarasi

            'Hafiza Durumu 

            If Len(HexVeri(153)) = 1 Then
                HexVeri(153) = "0" + HexVeri(153)
            End If
            HD = HexVeri(154) + HexVeri(153)
            ' Byte 155 picks a 32768-byte bank: the odd codes A1 to AF map to 0 to 7. Any other
            ' value leaves HafizaD at its default of 0.
            If HexVeri(155) = "A1" Then
                HafizaD = 0
            End If
            If HexVeri(155) = "A3" Then
                HafizaD = 1
            End If

            If HexVeri(155) = "A5" Then
                HafizaD = 2
            End If

            If HexVeri(155) = "A7" Then
                HafizaD = 3
            End If

            If HexVeri(155) = "A9" Then
                HafizaD = 4
            End If

            If HexVeri(155) = "AB" Then
                HafizaD = 5
            End If

            If HexVeri(155) = "AD" Then
                HafizaD = 6
            End If

            If HexVeri(155) = "AF" Then
                HafizaD = 7
            End If

            ' Example: byte 155 = A3 and bytes 154/153 = 10/00 give 1 * 32768 + 0x1000 = 36864,
            ' shown as "36864 Byte".
            HafizaD = Val(HafizaD) * 32768

            HafizaDur = Convert.ToInt32(HD, 16)
            HafizaDur = Val(HafizaDur) + Val(HafizaD)
            HDeger.Text = HafizaDur
            HDeger.Text = HDeger.Text + " Byte"
            HafizaDurum.Value = CInt(HafizaDur)

            '' Son Veri Okuma Tarih Saat Bilgisi

            If Len(HexVeri(147)) = 1 Then
                HexVeri(147) = "0" + HexVeri(147)
            End If

            If Len(HexVeri(148)) = 1 Then
                HexVeri(148) = "0" + HexVeri(148)
            End If

            If Len(HexVeri(149)) = 1 Then
                HexVeri(149) = "0" + HexVeri(149)
            End If

            If Len(HexVeri(151)) = 1 Then
                HexVeri(151) = "0" + HexVeri(151)
            End If

            If Len(HexVeri(152)) = 1 Then
                HexVeri(152) = "0" + HexVeri(152)
            End If

            ' Bytes 149, 148 and 147, then 151:152, are displayed as hex text without decimal
            ' conversion. Byte 150 is not used.
            HD = HexVeri(149) + "/" + HexVeri(148) + "/" + HexVeri(147) + "  " + HexVeri(151) + ":" + HexVeri(152)

            ' An FF in any of the first four fields disables data reading and DataTime and shows a
            ' message. Decoding still continues, and the FF text is still displayed.
            If HexVeri(149) = "FF" Or HexVeri(148) = "FF" Or HexVeri(147) = "FF" Or HexVeri(151) = "FF" Then
                VeriOku.Enabled = False
                DataTime.Enabled = False
                MsgBox("#Error09#  Not correct data has been derived from Limnigraph", MsgBoxStyle.Information)
            End If

            SonTarih.Text = HD


            ' cm is the default. The low hex digit of byte 136 selects 3 for cm, 0 for mm and 4
            ' for 2mm, and any other digit keeps cm.
            Birim.Text = "cm"

            If Len(HexVeri(136)) = 1 Then
                HexVeri(136) = "0" + HexVeri(136)
            End If

            ' The padding above makes position 2 always the low digit. An unpadded "3" would
            ' otherwise be tested as position 1.
            If Mid(HexVeri(136), 2, 1) = "3" Then
                Birim.Text = "cm"
            End If

            If Mid(HexVeri(136), 2, 1) = "0" Then
                Birim.Text = "mm"
            End If

            If Mid(HexVeri(136), 2, 1) = "4" Then
                Birim.Text = "2mm"
            End If

            'mm icin tam olarak tespit edilemedi


            If Mid(HexVeri(136), 1, 1) = "B" Then
                RS485.Text = "Turn On"
            Else
                RS485.Text = "Turn Off"
            End If
            'RS485

            '' Maksimum Seviye Zamani
            If Len(HexVeri(143)) = 1 Then
                HexVeri(143) = "0" + HexVeri(143)
            End If

            ' The maximum level is 16-bit in 144/143, with byte 146 shown before byte 145 as
            ' hh:mm. Example: 143=2C, 144=01, 145=1E, 146=09 gives "300 09:1E".
            HD = HexVeri(144) + HexVeri(143)
            Maksimum.Text = CStr(Convert.ToInt32(HD, 16))

            FF = HexVeri(145)
            If Len(FF) = 1 Then
                FF = "0" + FF
            End If

            GG = HexVeri(146)
            If Len(GG) = 1 Then
                GG = "0" + GG
            End If
            Maksimum.Text = Maksimum.Text + " " + GG + ":" + FF


            '' Minumum Seviye Zamani

            If Len(HexVeri(139)) = 1 Then
                HexVeri(139) = "0" + HexVeri(139)
            End If

            ' Same layout as the maximum shifted down four bytes: the value is in 140/139, byte
            ' 141 follows the colon and byte 142 precedes it.
            HD = HexVeri(140) + HexVeri(139)
            Minumum.Text = CStr(Convert.ToInt32(HD, 16))

            FF = HexVeri(141)
            If Len(FF) = 1 Then
                FF = "0" + FF
            End If

            GG = HexVeri(142)
            If Len(GG) = 1 Then
                GG = "0" + GG
            End If
            Minumum.Text = Minumum.Text + " " + GG + ":" + FF


            LDataType = DecVeri(156)

            ' Positions 3 to 6 each raise one alarm. They are tested in sequence with no Else, so
            ' when several are set the last match wins AlarmText and AlarmTipi. For example, high
            ' and battery both set shows the battery alarm.
            LDataType = LongToBinary(CLng(LDataType), True)

            ' Verigec keeps this bit string only until G1Durum overwrites it below.
            Verigec = LDataType

            If Mid(LDataType, 3, 1) = "1" Then
                AlarmReset.Enabled = True
                AlarmText.Text = "High Alarm"

                FlashZaman.Enabled = True
                AlarmTipi = "Yuksek"
            End If

            If Mid(LDataType, 4, 1) = "1" Then
                AlarmReset.Enabled = True
                AlarmText.Text = "Low Alarm"

                FlashZaman.Enabled = True
                AlarmTipi = "Dusuk"


            End If


            If Mid(LDataType, 5, 1) = "1" Then
                AlarmReset.Enabled = True
                AlarmText.Text = "Rate Alarm"

                FlashZaman.Enabled = True
                AlarmTipi = "Hizli"

            End If

            If Mid(LDataType, 6, 1) = "1" Then
                AlarmReset.Enabled = True
                AlarmText.Text = "Limnigraph Battery Alarm"

                FlashZaman.Enabled = True
                AlarmTipi = "Batarya"

            End If

            ' Position 8 is tested but triggers nothing.
            If Mid(LDataType, 8, 1) = "1" Then
                'batarya
            End If



            ' Battery decoding has its own Try, so any conversion or range failure is swallowed
            ' and the rest of the setup still loads. The battery labels may then keep their
            ' earlier text.
            Try

                Dim vl As String

                vl = DecVeri(157)
                vl = LongToBinary(CLng(vl), True)
                Dim segment As String
                segment = "375"
                ' When position 3 of byte 157 is clear, a leading 1 is prefixed to the padded hex,
                ' adding 256. The raw reading therefore spans 0 to 255 when the bit is set and 256
                ' to 511 when it is clear.
                If Mid(vl, 3, 1) = "1" Then
                Else
                    If Len(HexVeri(157)) = 1 Then
                        HexVeri(157) = "0" + HexVeri(157)
                    End If
                    HexVeri(157) = "1" + HexVeri(157)
                End If
                ' segment is declared String, so the parsed integer is stored as text and read
                ' back with Val.
                segment = Convert.ToInt32(HexVeri(157), 16)
                ' Example: A0 with position 3 clear becomes 1A0 = 416, and 2560 / (1024 - 416) =
                ' 4.210526. Label16 then shows "4.21" and vl becomes "421", because Mid skips the
                ' separator character whichever one the culture uses.
                segment = Format(2560 / (1024 - Val(segment)), "0.000000")
                Label16.Text = Mid(segment, 1, 4)
                vl = Mid(segment, 1, 1) + Mid(segment, 3, 2)
                PilDurumu.Value = CInt(vl)
                ' The thresholds rise in sequence and each later match overwrites the label, so
                ' the highest one exceeded wins. 421 gives Perfect and 330 gives Bad, while 315 or
                ' less leaves Label34 unchanged.
                If CDbl(vl) > 315 Then
                    Label34.Text = "Change Battery"
                End If
                If CDbl(vl) > 325 Then
                    Label34.Text = "Bad"
                End If

                If CDbl(vl) > 335 Then
                    Label34.Text = "Good"
                End If

                If CDbl(vl) > 345 Then
                    Label34.Text = "Very Good"
                End If

                If CDbl(vl) > 358 Then
                    Label34.Text = "Perfect"
                End If

            Catch ex As Exception

            End Try


            If Len(HexVeri(20)) = 1 Then
                HexVeri(20) = "0" + HexVeri(20)
            End If

            Dim ss As Integer
            ss = 7
            ' The 16-bit value comes from bytes 21/20.
            HD = HexVeri(21) + HexVeri(20)

            Esel.Text = CStr(Convert.ToInt32(HD, 16))


            OrtUrt.Text = DecVeri(22)
            Aralik.Text = DecVeri(23)


            ' Bolen is taken directly from the decimal form of byte 31.
            Bolen.Text = DecVeri(31)

            '' Son Kurulum Tarih Saat Bilgisi

            If Len(HexVeri(11)) = 1 Then
                HexVeri(11) = "0" + HexVeri(11)
            End If

            If Len(HexVeri(10)) = 1 Then
                HexVeri(10) = "0" + HexVeri(10)
            End If

            If Len(HexVeri(9)) = 1 Then
                HexVeri(9) = "0" + HexVeri(9)
            End If

            If Len(HexVeri(13)) = 1 Then
                HexVeri(13) = "0" + HexVeri(13)
            End If

            If Len(HexVeri(14)) = 1 Then
                HexVeri(14) = "0" + HexVeri(14)
            End If

            ' The setup date is taken from bytes 11, 10 and 9, then 13:14. Byte 12 is skipped.
            HD = HexVeri(11) + "/" + HexVeri(10) + "/" + HexVeri(9) + "  " + HexVeri(13) + ":" + HexVeri(14)
            KurTar.Text = HD


            '' Son Limnigraf Calisma Tarih Saat Bilgisi

            If Len(HexVeri(163)) = 1 Then
                HexVeri(163) = "0" + HexVeri(163)
            End If
            If Len(HexVeri(162)) = 1 Then
                HexVeri(162) = "0" + HexVeri(162)
            End If
            If Len(HexVeri(161)) = 1 Then
                HexVeri(161) = "0" + HexVeri(161)
            End If

            If Len(HexVeri(165)) = 1 Then
                HexVeri(165) = "0" + HexVeri(165)
            End If
            If Len(HexVeri(166)) = 1 Then
                HexVeri(166) = "0" + HexVeri(166)
            End If

            ' The last run date is taken from bytes 163, 162 and 161, then 165:166. Byte 164 is
            ' skipped.
            HD = HexVeri(163) + "/" + HexVeri(162) + "/" + HexVeri(161) + "  " + HexVeri(165) + ":" + HexVeri(166)
            LimTar.Text = HD

            ''ANLIK SEVİYE

            If Len(HexVeri(137)) = 1 Then
                HexVeri(137) = "0" + HexVeri(137)
            End If

            HD = HexVeri(138) + HexVeri(137)
            HD = CStr(Convert.ToInt32(HD, 16))

            AnlikSev.Text = HD
            ' With eksicek set, the 16-bit level is treated as negative only when it reads 65000
            ' to 65535. For example, FFF6 = 65526 becomes 65536 - 65526 = 10, shown as "-10".
            ' Lower readings, and every reading when eksicek is False, stay positive.
            If eksicek = True Then
                If Len(HD) = 5 Then   'Negatif Sayi Sorunu Cozumu
                    If Mid(HD, 1, 2) = 65 Then
                        AnlikSev.Text = Val(65536) - Val(HD)
                        AnlikSev.Text = "-" + AnlikSev.Text

                    Else
                        AnlikSev.Text = HD
                    End If
                Else
                    AnlikSev.Text = HD
                End If

            End If
            ''   GenelDurum

            ''Senkronizasyon jumper karsilastirmasi
            Dim G1Durum As String
            Dim G2Durum As String


            ' Positions 3 to 5 of byte 25 tick the high, low and rate checkboxes. A clear bit
            ' never unticks a box, so an earlier tick survives this read.
            G1Durum = DecVeri(25)
            G1Durum = LongToBinary(CLng(G1Durum), True)
            Verigec = G1Durum

            If Mid(G1Durum, 3, 1) = "1" Then
                UstAlarmcheck.Checked = True
            End If

            If Mid(G1Durum, 4, 1) = "1" Then
                AltAlarmCheck.Checked = True
            End If

            If Mid(G1Durum, 5, 1) = "1" Then
                HizliAlarmCheck.Checked = True
            End If


            If Len(HexVeri(29)) = 1 Then
                HexVeri(29) = "0" + HexVeri(29)
            End If
            ' The alarm limits are 16-bit pairs: high in 30/29, low in 28/27 and rate in 6/5.
            HD = HexVeri(30) + HexVeri(29)
            HD = CStr(Convert.ToInt32(HD, 16))

            UstAlarm.Text = HD

            If Len(HexVeri(27)) = 1 Then
                HexVeri(27) = "0" + HexVeri(27)
            End If
            HD = HexVeri(28) + HexVeri(27)
            HD = CStr(Convert.ToInt32(HD, 16))
            AltAlarm.Text = HD

            If Len(HexVeri(5)) = 1 Then
                HexVeri(5) = "0" + HexVeri(5)
            End If
            HD = HexVeri(6) + HexVeri(5)
            HD = CStr(Convert.ToInt32(HD, 16))
            HizAlarm.Text = HD


            ' ust tam tarih saat

            If Len(HexVeri(64)) = 1 Then
                HexVeri(64) = "0" + HexVeri(64)
            End If

            If Len(HexVeri(63)) = 1 Then
                HexVeri(63) = "0" + HexVeri(63)
            End If

            If Len(HexVeri(62)) = 1 Then
                HexVeri(62) = "0" + HexVeri(62)
            End If

            If Len(HexVeri(66)) = 1 Then
                HexVeri(66) = "0" + HexVeri(66)
            End If

            If Len(HexVeri(67)) = 1 Then
                HexVeri(67) = "0" + HexVeri(67)
            End If

            ' Five records follow at bytes 62, 68, 74, 80 and 86, six bytes each. Each is
            ' displayed as base+2/base+1/base, then base+4:base+5, with base+3 skipped.
            HD = HexVeri(64) + "/" + HexVeri(63) + "/" + HexVeri(62) + "  " + HexVeri(66) + ":" + HexVeri(67)


            ' FF in the first displayed field marks an empty slot, which is shown blank.
            If Mid(HD, 1, 2) = "FF" Then
                VerTar1.Text = ""
            Else
                VerTar1.Text = HD
            End If


            If Len(HexVeri(70)) = 1 Then
                HexVeri(70) = "0" + HexVeri(70)
            End If

            If Len(HexVeri(69)) = 1 Then
                HexVeri(69) = "0" + HexVeri(69)
            End If

            If Len(HexVeri(68)) = 1 Then
                HexVeri(68) = "0" + HexVeri(68)
            End If

            If Len(HexVeri(72)) = 1 Then
                HexVeri(72) = "0" + HexVeri(72)
            End If

            If Len(HexVeri(73)) = 1 Then
                HexVeri(73) = "0" + HexVeri(73)
            End If

            HD = HexVeri(70) + "/" + HexVeri(69) + "/" + HexVeri(68) + "  " + HexVeri(72) + ":" + HexVeri(73)


            If Mid(HD, 1, 2) = "FF" Then
                VerTar2.Text = ""
            Else
                VerTar2.Text = HD
            End If

            If Len(HexVeri(76)) = 1 Then
                HexVeri(76) = "0" + HexVeri(76)
            End If

            If Len(HexVeri(75)) = 1 Then
                HexVeri(75) = "0" + HexVeri(75)
            End If

            If Len(HexVeri(74)) = 1 Then
                HexVeri(74) = "0" + HexVeri(74)
            End If

            If Len(HexVeri(78)) = 1 Then
                HexVeri(78) = "0" + HexVeri(78)
            End If

            If Len(HexVeri(79)) = 1 Then
                HexVeri(79) = "0" + HexVeri(79)
            End If

            HD = HexVeri(76) + "/" + HexVeri(75) + "/" + HexVeri(74) + "  " + HexVeri(78) + ":" + HexVeri(79)


            If Mid(HD, 1, 2) = "FF" Then
                VerTar3.Text = ""
            Else
                VerTar3.Text = HD
            End If

            If Len(HexVeri(82)) = 1 Then
                HexVeri(82) = "0" + HexVeri(82)
            End If

            If Len(HexVeri(81)) = 1 Then
                HexVeri(81) = "0" + HexVeri(81)
            End If

            If Len(HexVeri(80)) = 1 Then
                HexVeri(80) = "0" + HexVeri(80)
            End If

            If Len(HexVeri(84)) = 1 Then
                HexVeri(84) = "0" + HexVeri(84)
            End If

            If Len(HexVeri(85)) = 1 Then
                HexVeri(85) = "0" + HexVeri(85)
            End If

            HD = HexVeri(82) + "/" + HexVeri(81) + "/" + HexVeri(80) + "  " + HexVeri(84) + ":" + HexVeri(85)


            If Mid(HD, 1, 2) = "FF" Then
                VerTar4.Text = ""
            Else
                VerTar4.Text = HD
            End If

            If Len(HexVeri(88)) = 1 Then
                HexVeri(88) = "0" + HexVeri(88)
            End If

            If Len(HexVeri(87)) = 1 Then
                HexVeri(87) = "0" + HexVeri(87)
            End If

            If Len(HexVeri(86)) = 1 Then
                HexVeri(86) = "0" + HexVeri(86)
            End If

            If Len(HexVeri(90)) = 1 Then
                HexVeri(90) = "0" + HexVeri(90)
            End If

            If Len(HexVeri(91)) = 1 Then
                HexVeri(91) = "0" + HexVeri(91)
            End If

            HD = HexVeri(88) + "/" + HexVeri(87) + "/" + HexVeri(86) + "  " + HexVeri(90) + ":" + HexVeri(91)

            If Mid(HD, 1, 2) = "FF" Then
                VerTar5.Text = ""
            Else
                VerTar5.Text = HD
            End If

            ' Ring Ust Tarih saat bilgisi


            If Len(HexVeri(34)) = 1 Then
                HexVeri(34) = "0" + HexVeri(34)
            End If

            If Len(HexVeri(32)) = 1 Then
                HexVeri(32) = "0" + HexVeri(32)
            End If

            If Len(HexVeri(33)) = 1 Then
                HexVeri(33) = "0" + HexVeri(33)
            End If

            If Len(HexVeri(36)) = 1 Then
                HexVeri(36) = "0" + HexVeri(36)
            End If

            If Len(HexVeri(37)) = 1 Then
                HexVeri(37) = "0" + HexVeri(37)
            End If

            ' The ring records use the same six-byte layout at bytes 32, 38, 44, 50 and 56, with
            ' the same FF-blank rule. Padding order differs here, but it has no effect on the
            ' result.
            HD = HexVeri(34) + "/" + HexVeri(33) + "/" + HexVeri(32) + "  " + HexVeri(36) + ":" + HexVeri(37)


            If Mid(HD, 1, 2) = "FF" Then
                Ring1.Text = ""
            Else
                Ring1.Text = HD
            End If

            If Len(HexVeri(39)) = 1 Then
                HexVeri(39) = "0" + HexVeri(39)
            End If

            If Len(HexVeri(40)) = 1 Then
                HexVeri(40) = "0" + HexVeri(40)
            End If

            If Len(HexVeri(38)) = 1 Then
                HexVeri(38) = "0" + HexVeri(38)
            End If

            If Len(HexVeri(42)) = 1 Then
                HexVeri(42) = "0" + HexVeri(42)
            End If

            If Len(HexVeri(43)) = 1 Then
                HexVeri(43) = "0" + HexVeri(43)
            End If

            HD = HexVeri(40) + "/" + HexVeri(39) + "/" + HexVeri(38) + "  " + HexVeri(42) + ":" + HexVeri(43)


            If Mid(HD, 1, 2) = "FF" Then
                Ring2.Text = ""
            Else
                Ring2.Text = HD
            End If


            If Len(HexVeri(46)) = 1 Then
                HexVeri(46) = "0" + HexVeri(46)
            End If

            If Len(HexVeri(45)) = 1 Then
                HexVeri(45) = "0" + HexVeri(45)
            End If

            If Len(HexVeri(44)) = 1 Then
                HexVeri(44) = "0" + HexVeri(44)
            End If

            If Len(HexVeri(48)) = 1 Then
                HexVeri(48) = "0" + HexVeri(48)
            End If

            If Len(HexVeri(49)) = 1 Then
                HexVeri(49) = "0" + HexVeri(49)
            End If

            HD = HexVeri(46) + "/" + HexVeri(45) + "/" + HexVeri(44) + "  " + HexVeri(48) + ":" + HexVeri(49)


            If Mid(HD, 1, 2) = "FF" Then
                Ring3.Text = ""
            Else
                Ring3.Text = HD
            End If


            If Len(HexVeri(52)) = 1 Then
                HexVeri(52) = "0" + HexVeri(52)
            End If

            If Len(HexVeri(51)) = 1 Then
                HexVeri(51) = "0" + HexVeri(51)
            End If

            If Len(HexVeri(50)) = 1 Then
                HexVeri(50) = "0" + HexVeri(50)
            End If

            If Len(HexVeri(54)) = 1 Then
                HexVeri(54) = "0" + HexVeri(54)
            End If

            If Len(HexVeri(55)) = 1 Then
                HexVeri(55) = "0" + HexVeri(55)
            End If

            HD = HexVeri(52) + "/" + HexVeri(51) + "/" + HexVeri(50) + "  " + HexVeri(54) + ":" + HexVeri(55)

            If Mid(HD, 1, 2) = "FF" Then
                Ring4.Text = ""
            Else
                Ring4.Text = HD
            End If

            If Len(HexVeri(58)) = 1 Then
                HexVeri(58) = "0" + HexVeri(58)
            End If

            If Len(HexVeri(57)) = 1 Then
                HexVeri(57) = "0" + HexVeri(57)
            End If

            If Len(HexVeri(56)) = 1 Then
                HexVeri(56) = "0" + HexVeri(56)
            End If

            If Len(HexVeri(60)) = 1 Then
                HexVeri(60) = "0" + HexVeri(60)
            End If

            If Len(HexVeri(61)) = 1 Then
                HexVeri(61) = "0" + HexVeri(61)
            End If

            HD = HexVeri(58) + "/" + HexVeri(57) + "/" + HexVeri(56) + "  " + HexVeri(60) + ":" + HexVeri(61)

            If Mid(HD, 1, 2) = "FF" Then
                Ring5.Text = ""
            Else
                Ring5.Text = HD
            End If


            ''Seri Numarası Bilgisi

            If Len(HexVeri(168)) = 1 Then
                HexVeri(168) = "0" + HexVeri(168)
            End If

            ' The serial number is 16-bit in bytes 169/168.
            HD = HexVeri(169) + HexVeri(168)
            HD = CStr(Convert.ToInt32(HD, 16))

            CihazType = "Optik"
            ' Byte 170 sets the type: 17 or 11 is optical and 33 is pressure. Any other value
            ' leaves SeriNoTipi unchanged, while CihazType keeps Optik.
            If DecVeri(170) = "17" Or DecVeri(170) = "11" Then
                SeriNoTipi.Text = HD + "   Optic Encoder Limnigraph"
            End If

            If DecVeri(170) = "33" Then
                SeriNoTipi.Text = HD + "   Pressure Sensor Limnigraph"
                CihazType = "Basinc"
            End If
            ' SeriNumara is stored even when the type code is unrecognized.
            SeriNumara = HD


        Catch ex As Exception
            ' Reached on any exception in the outer block, such as Convert.ToInt32 rejecting a
            ' non-hex entry. All three timers are disabled here.
            ReadTime.Enabled = False
            Timeout.Enabled = False
            DataTime.Enabled = False
            MsgBox("#Error02#  Incomplete data were received from Limnigraph", MsgBoxStyle.Information)
            ' Any type of error 
        End Try


    End Sub



End Class
