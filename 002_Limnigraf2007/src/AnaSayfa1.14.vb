' Decodes a device information block, held in the shared arrays HexVeri (hex byte strings) and
' DecVeri (decimal strings), into the form's labels, checkboxes and progress bar, and into class
' fields such as HavzaAdi, IstasyonAdi, HafizaDur, BeklemeSuresi, KurTarih and CihazType. Most
' 16-bit values are little endian: the high byte at index n+1 is placed before the zero-padded low
' byte at n, and the result is parsed as hex. Dates are assembled as day/month/year and
' hour:minute from separate bytes. The Timeout timer is stopped and VeriReset is set before
' decoding starts. Any exception stops the timers, re-enables VeriOku and shows an incomplete-data
' message. Padding is written back into HexVeri, so later readers of the array see the padded
' strings.
Partial Public Class AnaSayfa1
    Inherits System.Windows.Forms.Form

#Region "Reset Veri Bilgileri Oluşturulması"

    ''' <summary>
    ''' Every index read here lies between 7 and 167, so both arrays must be filled at least that
    ''' far. VeriReset stays True even when decoding fails.
    ''' </summary>
    Public Sub ResetVeriSetup()
        ' Timeout is not restarted on either the success or the failure path.
        Timeout.Enabled = False
        VeriReset = True
        Try

            Bolge.Text = DecVeri(18)
            Havza.Text = DecVeri(19)
            HavzaAdi = Havza.Text
            ' Pads to three characters, so "7" becomes "007". Longer text is left as it is, and
            ' Havza.Text keeps the unpadded value.
            If Len(HavzaAdi) = 1 Then HavzaAdi = "00" & HavzaAdi
            If Len(HavzaAdi) = 2 Then HavzaAdi = "0" & HavzaAdi


            ' Only the low byte needs padding, because a missing leading zero on the high byte
            ' changes nothing: "1" & "0A" gives "10A", which is 266.
            If Len(HexVeri(20)) = 1 Then HexVeri(20) = "0" & HexVeri(20)
            Dim yyy As String = HexVeri(21) & HexVeri(20)
            Istasyom.Text = Convert.ToInt32(yyy, 16)
            IstasyonAdi = Istasyom.Text

            ' Pads the station number to five digits, so 266 becomes "00266".
            If Len(IstasyonAdi) = 1 Then IstasyonAdi = "0000" & IstasyonAdi
            If Len(IstasyonAdi) = 2 Then IstasyonAdi = "000" & IstasyonAdi
            If Len(IstasyonAdi) = 3 Then IstasyonAdi = "00" & IstasyonAdi
            If Len(IstasyonAdi) = 4 Then IstasyonAdi = "0" & IstasyonAdi

            If Len(HexVeri(100)) = 1 Then HexVeri(100) = "0" & HexVeri(100)
            yyy = HexVeri(101) & HexVeri(100)

            Dim Sayfa As Integer
            ' Byte 102 selects a 32768-byte page: A1 to AF give pages 0 to 7. An unmatched code
            ' leaves Sayfa at 0, so only the low 16 bits count.
            Select Case HexVeri(102)
                Case "A1"
                    Sayfa = 0
                Case "A3"
                    Sayfa = 1
                Case "A5"
                    Sayfa = 2
                Case "A5"
                    Sayfa = 2
                Case "A7"
                    Sayfa = 3
                Case "A9"
                    Sayfa = 4
                Case "AB"
                    Sayfa = 5
                Case "AD"
                    Sayfa = 6
                Case "AF"
                    Sayfa = 7
            End Select
            ' The largest value, 7 * 32768 = 229376, still fits in an Integer.
            Sayfa = Val(Sayfa) * 32768

            'Memory Durumu Bilgileri
            HafizaDur = Convert.ToInt32(yyy, 16)
            ' For example, byte 102 "A3" with bytes 101 "12" and 100 "34" gives 0x1234 = 4660,
            ' plus 32768, so HafizaDur is 37428.
            HafizaDur = Val(HafizaDur) + Val(Sayfa)
            HDeger.Text = HafizaDur
            HDeger.Text = HDeger.Text & " Byte"
            HafizaDurum.Value = HafizaDur
            ' 4000 * 68 = 272000.
            Veribar.Maximum = 4000 * 68
            'Son Kayıt Tarihi 

            If Len(HexVeri(95)) = 1 Then HexVeri(95) = "0" & HexVeri(95)
            If Len(HexVeri(96)) = 1 Then HexVeri(96) = "0" & HexVeri(96)
            If Len(HexVeri(94)) = 1 Then HexVeri(94) = "0" & HexVeri(94)
            If Len(HexVeri(98)) = 1 Then HexVeri(98) = "0" & HexVeri(98)
            If Len(HexVeri(99)) = 1 Then HexVeri(99) = "0" & HexVeri(99)

            yyy = (HexVeri(96) & "/" & HexVeri(95) & "/" & HexVeri(94) & "  " & HexVeri(98) & ":" & HexVeri(99))

            ' Only the day, month, year and hour bytes are tested, so an FF minute alone leaves
            ' reading enabled. SonTarih shows the text either way.
            If HexVeri(96) = "FF" Or HexVeri(95) = "FF" Or HexVeri(94) = "FF" Or HexVeri(98) = "FF" Then
                VeriOku.Enabled = False
                DataTime.Enabled = False
            End If

            SonTarih.Text = yyy
            'Rs485 Bilgileri
            If Mid(HexVeri(138), 1, 1) = "B" Then
                RS485.Text = "Açık"
            Else
                RS485.Text = "Kapalı"
            End If

            'Bekleme (Örnekleme Zamanı)  Süreleri
            If Len(HexVeri(9)) = 1 Then HexVeri(9) = "0" & HexVeri(9)
            ' Byte 10 is the high byte and byte 9 the low byte, so "01" and "2C" give 300.
            yyy = HexVeri(10) & HexVeri(9)
            BeklemeSuresi = Convert.ToInt32(yyy, 16)
            'Kurulum Bilgileri
            'kurulum gün
            If Len(HexVeri(13)) = 1 Then HexVeri(13) = "0" & HexVeri(13)
            'kurulum ay
            If Len(HexVeri(12)) = 1 Then HexVeri(12) = "0" & HexVeri(12)
            'kurulum yil
            If Len(HexVeri(11)) = 1 Then HexVeri(11) = "0" & HexVeri(11)
            'kurulum saat
            If Len(HexVeri(15)) = 1 Then HexVeri(15) = "0" & HexVeri(15)
            'kurulum dakika
            If Len(HexVeri(16)) = 1 Then HexVeri(16) = "0" & HexVeri(16)

            yyy = (HexVeri(13) & "/" & HexVeri(12) & "/" & HexVeri(11) & "  " & HexVeri(15) & ":" & HexVeri(16))
            ' In the "dd/mm/yy  hh:mm" layout, characters 7 and 8 are the two-digit year, so
            ' "15/03/07  10:30" gives "07".
            Kurulumyil = Mid(yyy, 7, 2)
            ' GunSayisi and Kurulumyil are both assigned before gunhesapla is called.
            GunSayisi = yyy
            gunhesapla()
            KurTar.Text = yyy
            KurTarih = yyy

            'eşik değeri

            If Len(HexVeri(22)) = 1 Then HexVeri(22) = "0" & HexVeri(22)

            yyy = HexVeri(23) & HexVeri(22)
            ' yyy now holds the threshold as decimal text. The eksicek block below reads it, so
            ' nothing between here and there may reassign yyy.
            yyy = Convert.ToInt32(yyy, 16)
            Esel.Text = yyy

            'ortalama debi
            OrtUrt.Text = DecVeri(24)
            'ortalama aralık
            Aralik.Text = DecVeri(25)
            Bolen.Text = DecVeri(33)

            LimTar.Text = "  "

            ' These lines run only when every decode above has succeeded.
            ResButon.Enabled = False
            AnlikSev.Text = "Reset Edilmiş"

            ' When eksicek is True, the threshold replaces the "Reset Edilmiş" text. A five-digit
            ' value starting with 65 (65000 to 65535) is shown as a negative 16-bit number: 0xFFF6
            ' = 65526 gives 65536 - 65526 = 10, shown as "-10". Values from 32768 to 64999 are
            ' shown unsigned.
            If eksicek = True Then
                If Len(yyy) = 5 Then
                    If CDbl(Mid(yyy, 1, 2)) = 65 Then
                        AnlikSev.Text = Val(65536) - Val(yyy)
                        AnlikSev.Text = "-" & AnlikSev.Text
                    Else
                        AnlikSev.Text = yyy
                    End If
                Else
                    AnlikSev.Text = yyy
                End If
            End If

            'Alarm Bilgileri
            AltAlarmCheck.Checked = False : UstAlarmcheck.Checked = False : HizliAlarmCheck.Checked = False
            If HexVeri(27) = "D4" Then AltAlarmCheck.Checked = True : UstAlarmcheck.Checked = True : HizliAlarmCheck.Checked = False
            ' Byte 27 reads as flags: 80 = upper, 40 = lower, 20 = rate, with 14 set in every
            ' listed value. Only these seven combinations are matched. Any other value, including
            ' 14 with all flags clear, leaves the three checkboxes cleared.
            If HexVeri(27) = "94" Then AltAlarmCheck.Checked = False : UstAlarmcheck.Checked = True : HizliAlarmCheck.Checked = False
            If HexVeri(27) = "54" Then AltAlarmCheck.Checked = True : UstAlarmcheck.Checked = False : HizliAlarmCheck.Checked = False
            If HexVeri(27) = "34" Then AltAlarmCheck.Checked = False : UstAlarmcheck.Checked = False : HizliAlarmCheck.Checked = True
            If HexVeri(27) = "F4" Then AltAlarmCheck.Checked = True : UstAlarmcheck.Checked = True : HizliAlarmCheck.Checked = True
            If HexVeri(27) = "74" Then AltAlarmCheck.Checked = True : UstAlarmcheck.Checked = False : HizliAlarmCheck.Checked = True
            If HexVeri(27) = "B4" Then AltAlarmCheck.Checked = False : UstAlarmcheck.Checked = True : HizliAlarmCheck.Checked = True
            ' The upper, lower and rate limits come from bytes 32/31, 30/29 and 8/7. Each is shown
            ' unsigned from 0 to 65535, without the sign handling used for the threshold.
            If Len(HexVeri(31)) = 1 Then HexVeri(31) = "0" & HexVeri(31)
            yyy = HexVeri(32) & HexVeri(31)
            yyy = Convert.ToInt32(yyy, 16)
            UstAlarm.Text = yyy
            If Len(HexVeri(29)) = 1 Then HexVeri(29) = "0" & HexVeri(29)
            yyy = HexVeri(30) & HexVeri(29)
            yyy = Convert.ToInt32(yyy, 16)
            AltAlarm.Text = yyy
            If Len(HexVeri(7)) = 1 Then HexVeri(7) = "0" & HexVeri(7)
            yyy = HexVeri(8) & HexVeri(7)
            yyy = Convert.ToInt32(yyy, 16)
            HizAlarm.Text = yyy

            'RING1
            If Len(HexVeri(66)) = 1 Then HexVeri(66) = "0" & HexVeri(66)
            ' Each RING date uses six bytes starting at 64, 70, 76, 82 and 88: year at the base,
            ' month at +1, day at +2, hour at +4 and minute at +5. The byte at +3 is never read.
            If Len(HexVeri(65)) = 1 Then HexVeri(65) = "0" & HexVeri(65)
            If Len(HexVeri(64)) = 1 Then HexVeri(64) = "0" & HexVeri(64)
            If Len(HexVeri(68)) = 1 Then HexVeri(68) = "0" & HexVeri(68)
            If Len(HexVeri(69)) = 1 Then HexVeri(69) = "0" & HexVeri(69)
            yyy = (HexVeri(66) & "/" & HexVeri(65) & "/" & HexVeri(64) & "  " & HexVeri(68) & ":" & HexVeri(69))


            ' Mid(yyy, 1, 2) is the day byte, so only the day decides whether VerTar1 is blanked.
            ' An FF in any other byte is displayed as it is.
            If Mid(yyy, 1, 2) = "FF" Then VerTar1.Text = "" Else VerTar1.Text = yyy

            'RING2
            If Len(HexVeri(72)) = 1 Then HexVeri(72) = "0" & HexVeri(72)
            If Len(HexVeri(71)) = 1 Then HexVeri(71) = "0" & HexVeri(71)
            If Len(HexVeri(70)) = 1 Then HexVeri(70) = "0" & HexVeri(70)
            If Len(HexVeri(74)) = 1 Then HexVeri(74) = "0" & HexVeri(74)
            If Len(HexVeri(75)) = 1 Then HexVeri(75) = "0" & HexVeri(75)
            yyy = (HexVeri(72) & "/" & HexVeri(71) & "/" & HexVeri(70) & "  " & HexVeri(74) & ":" & HexVeri(75))

            If Mid(yyy, 1, 2) = "FF" Then VerTar2.Text = "" Else VerTar2.Text = yyy

            'RING3
            If Len(HexVeri(78)) = 1 Then HexVeri(78) = "0" & HexVeri(78)
            If Len(HexVeri(77)) = 1 Then HexVeri(77) = "0" & HexVeri(77)
            If Len(HexVeri(76)) = 1 Then HexVeri(76) = "0" & HexVeri(76)
            If Len(HexVeri(80)) = 1 Then HexVeri(80) = "0" & HexVeri(80)
            If Len(HexVeri(81)) = 1 Then HexVeri(81) = "0" & HexVeri(81)
            yyy = (HexVeri(78) & "/" & HexVeri(77) & "/" & HexVeri(76) & "  " & HexVeri(80) & ":" & HexVeri(81))

            If Mid(yyy, 1, 2) = "FF" Then VerTar3.Text = "" Else VerTar3.Text = yyy

            'RING4
            If Len(HexVeri(84)) = 1 Then HexVeri(84) = "0" & HexVeri(84)
            If Len(HexVeri(83)) = 1 Then HexVeri(83) = "0" & HexVeri(83)
            If Len(HexVeri(82)) = 1 Then HexVeri(82) = "0" & HexVeri(82)
            If Len(HexVeri(86)) = 1 Then HexVeri(86) = "0" & HexVeri(86)
            If Len(HexVeri(87)) = 1 Then HexVeri(87) = "0" & HexVeri(87)
            yyy = (HexVeri(84) & "/" & HexVeri(83) & "/" & HexVeri(82) & "  " & HexVeri(86) & ":" & HexVeri(87))

            If Mid(yyy, 1, 2) = "FF" Then VerTar4.Text = "" Else VerTar4.Text = yyy

            'RING5
            If Len(HexVeri(90)) = 1 Then HexVeri(90) = "0" & HexVeri(90)
            If Len(HexVeri(89)) = 1 Then HexVeri(89) = "0" & HexVeri(89)
            If Len(HexVeri(88)) = 1 Then HexVeri(88) = "0" & HexVeri(88)
            If Len(HexVeri(92)) = 1 Then HexVeri(92) = "0" & HexVeri(92)
            If Len(HexVeri(93)) = 1 Then HexVeri(93) = "0" & HexVeri(93)
            yyy = (HexVeri(90) & "/" & HexVeri(89) & "/" & HexVeri(88) & "  " & HexVeri(92) & ":" & HexVeri(93))

            If Mid(yyy, 1, 2) = "FF" Then VerTar5.Text = "" Else VerTar5.Text = yyy

            'RINGLER IPTAL

            'RING 1 İPTAL

            If Len(HexVeri(36)) = 1 Then HexVeri(36) = "0" & HexVeri(36)
            ' Ring1 to Ring5 use the same six-byte layout, starting at 34, 40, 46, 52 and 58.
            If Len(HexVeri(34)) = 1 Then HexVeri(34) = "0" & HexVeri(34)
            If Len(HexVeri(35)) = 1 Then HexVeri(35) = "0" & HexVeri(35)
            If Len(HexVeri(38)) = 1 Then HexVeri(38) = "0" & HexVeri(38)
            If Len(HexVeri(39)) = 1 Then HexVeri(39) = "0" & HexVeri(39)
            yyy = (HexVeri(36) & "/" & HexVeri(35) & "/" & HexVeri(34) & "  " & HexVeri(38) & ":" & HexVeri(39))

            ' The same rule applies here: only an FF day byte blanks Ring1.
            If Mid(yyy, 1, 2) = "FF" Then Ring1.Text = "" Else Ring1.Text = yyy

            'RING 2 İPTAL

            If Len(HexVeri(41)) = 1 Then HexVeri(41) = "0" & HexVeri(41)
            If Len(HexVeri(42)) = 1 Then HexVeri(42) = "0" & HexVeri(42)
            If Len(HexVeri(40)) = 1 Then HexVeri(40) = "0" & HexVeri(40)
            If Len(HexVeri(44)) = 1 Then HexVeri(44) = "0" & HexVeri(44)
            If Len(HexVeri(45)) = 1 Then HexVeri(45) = "0" & HexVeri(45)
            yyy = (HexVeri(42) & "/" & HexVeri(41) & "/" & HexVeri(40) & "  " & HexVeri(44) & ":" & HexVeri(45))

            If Mid(yyy, 1, 2) = "FF" Then Ring2.Text = "" Else Ring2.Text = yyy

            'RING 3 İPTAL

            If Len(HexVeri(48)) = 1 Then HexVeri(48) = "0" & HexVeri(48)
            If Len(HexVeri(47)) = 1 Then HexVeri(47) = "0" & HexVeri(47)
            If Len(HexVeri(46)) = 1 Then HexVeri(46) = "0" & HexVeri(46)
            If Len(HexVeri(50)) = 1 Then HexVeri(50) = "0" & HexVeri(50)
            If Len(HexVeri(51)) = 1 Then HexVeri(51) = "0" & HexVeri(51)
            yyy = (HexVeri(48) & "/" & HexVeri(47) & "/" & HexVeri(46) & "  " & HexVeri(50) & ":" & HexVeri(51))

            If Mid(yyy, 1, 2) = "FF" Then Ring3.Text = "" Else Ring3.Text = yyy

            'RING 4 İPTAL

            If Len(HexVeri(54)) = 1 Then HexVeri(54) = "0" & HexVeri(54)
            If Len(HexVeri(53)) = 1 Then HexVeri(53) = "0" & HexVeri(53)
            If Len(HexVeri(52)) = 1 Then HexVeri(52) = "0" & HexVeri(52)
            If Len(HexVeri(56)) = 1 Then HexVeri(56) = "0" & HexVeri(56)
            If Len(HexVeri(57)) = 1 Then HexVeri(57) = "0" & HexVeri(57)
            yyy = (HexVeri(54) & "/" & HexVeri(53) & "/" & HexVeri(52) & "  " & HexVeri(56) & ":" & HexVeri(57))

            If Mid(yyy, 1, 2) = "FF" Then Ring4.Text = "" Else Ring4.Text = yyy

            'RING 5 İPTAL

            If Len(HexVeri(60)) = 1 Then HexVeri(60) = "0" & HexVeri(60)
            If Len(HexVeri(59)) = 1 Then HexVeri(59) = "0" & HexVeri(59)
            If Len(HexVeri(58)) = 1 Then HexVeri(58) = "0" & HexVeri(58)
            If Len(HexVeri(62)) = 1 Then HexVeri(62) = "0" & HexVeri(62)
            If Len(HexVeri(63)) = 1 Then HexVeri(63) = "0" & HexVeri(63)
            yyy = (HexVeri(60) & "/" & HexVeri(59) & "/" & HexVeri(58) & "  " & HexVeri(62) & ":" & HexVeri(63))

            If Mid(yyy, 1, 2) = "FF" Then Ring5.Text = "" Else Ring5.Text = yyy

            ' Optic yada basınc ayrımı
            If Len(HexVeri(165)) = 1 Then HexVeri(165) = "0" & HexVeri(165)
            ' The serial number comes from bytes 166 (high) and 165 (low) and is shown as decimal
            ' text.
            yyy = HexVeri(166) & HexVeri(165)
            yyy = Convert.ToInt32(yyy, 16)
            ' Optik is the default. A DecVeri(167) value other than "17", "11" or "33" keeps Optik
            ' and leaves SeriNoTipi.Text unchanged.
            CihazType = "Optik"

            If DecVeri(167) = "17" Or DecVeri(167) = "11" Then SeriNoTipi.Text = yyy & "   Optik Kodlu Limnigraf"

            If DecVeri(167) = "33" Then
                CihazType = "Basinc"
                SeriNoTipi.Text = yyy & "   Basınc Sensörlü Limnigraf"
            End If

        Catch ex As Exception
            ' Any exception raised in the Try body lands here, such as a non-hex string passed to
            ' Convert.ToInt32. Controls and fields decoded before the failure keep their new
            ' values. VeriOku is re-enabled even if the FF check above had disabled it.
            ReadTime.Enabled = False
            Timeout.Enabled = False
            DataTime.Enabled = False
            AktarDurdur.Visible = False
            VeriOku.Enabled = True
            MsgBox("#HATA02#  Limnigrafdan Bilgi Eksik Geldi", MsgBoxStyle.Information)
        End Try
    End Sub
#End Region

#Region " Windows Form Designer generated code "

#End Region

End Class
