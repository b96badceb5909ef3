Partial Public Class AnaSayfa1
    Inherits System.Windows.Forms.Form

#Region "RReset Veri Bilgileri Oluşturulması"

    ''' <summary>
    ''' Reads the "It" reset frame (byte 3 = A4) behind the two-byte "ID" header of a download:
    ''' every RResetSetupOku index + 2. It also sets what DosyaOl needs (HavzaAdi, IstasyonAdi,
    ''' KurTarih, GunSayisi, Kurulumyil, BeklemeSuresi), as ResetVeriSetup does.
    ''' </summary>
    Public Sub RResetVeriSetup()
        ' Timeout is stopped and VeriReset set before the Try, so both stay in effect even when
        ' parsing fails part way. VeriSetup leaves VeriReset untouched.
        Timeout.Enabled = False
        VeriReset = True
        Try

            ' Region and basin are taken as they are from DecVeri. In this frame the basin,
            ' station, threshold, wait time, alarm limits and ring date fields sit three positions
            ' later than the same fields read by VeriSetup.
            Bolge.Text = DecVeri(21)
            Havza.Text = DecVeri(22)
            HavzaAdi = Havza.Text
            ' HavzaAdi is padded to three characters: "7" becomes "007" and "42" becomes "042".
            ' Only one of the two Ifs can fire, because the first already yields length 3; longer
            ' text is left unchanged.
            If Len(HavzaAdi) = 1 Then HavzaAdi = "00" & HavzaAdi
            If Len(HavzaAdi) = 2 Then HavzaAdi = "0" & HavzaAdi

            ' The station is a 16-bit value stored low byte first, so the high byte's text goes in
            ' front. The low byte must be padded first: with HexVeri(24)="1" and HexVeri(23)="F"
            ' the join gives "10F" = 271, while an unpadded "1F" would read as 31. The leading
            ' high byte needs no pad.
            If Len(HexVeri(23)) = 1 Then HexVeri(23) = "0" & HexVeri(23)
            Dim yyy As String = HexVeri(24) & HexVeri(23)
            Istasyom.Text = Convert.ToInt32(yyy, 16)
            IstasyonAdi = Istasyom.Text

            ' IstasyonAdi is padded to five characters, e.g. 271 becomes "00271". Each If jumps
            ' straight to length 5, so at most one fires.
            If Len(IstasyonAdi) = 1 Then IstasyonAdi = "0000" & IstasyonAdi
            If Len(IstasyonAdi) = 2 Then IstasyonAdi = "000" & IstasyonAdi
            If Len(IstasyonAdi) = 3 Then IstasyonAdi = "00" & IstasyonAdi
            If Len(IstasyonAdi) = 4 Then IstasyonAdi = "0" & IstasyonAdi

            ' The two low bytes of the memory fill are joined here, but they are only converted
            ' after byte 105 has chosen the page.
            If Len(HexVeri(103)) = 1 Then HexVeri(103) = "0" & HexVeri(103)
            yyy = HexVeri(104) & HexVeri(103)

            Dim Sayfa As Integer
            ' Byte 105 selects a 32768-byte page: A1 to AF give pages 0 to 7.
            Select Case HexVeri(105)
                Case "A1"
                    Sayfa = 0
                Case "A3"
                    Sayfa = 1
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
            ' A byte 105 that matches no Case leaves Sayfa at its initial 0, so the fill is read
            ' from page 0.
            Sayfa = Val(Sayfa) * 32768

            'Memory Durumu Bilgileri
            HafizaDur = Convert.ToInt32(yyy, 16)
            ' The fill is the page offset plus the 16-bit value. For example, byte 105 "A3" with
            ' bytes 104/103 "12"/"34" gives 0x1234 = 4660, plus 32768 = 37428 bytes.
            HafizaDur = Val(HafizaDur) + Val(Sayfa)
            HDeger.Text = HafizaDur
            HDeger.Text = HDeger.Text & " Byte"
            ' A ProgressBar rejects a Value outside its Minimum..Maximum with
            ' ArgumentOutOfRangeException, which sends control to the Catch below and skips every
            ' later field.
            HafizaDurum.Value = HafizaDur
            ' Veribar's range is set to 272000 here, no matter what was read.
            Veribar.Maximum = 4000 * 68
            'Son Kayıt Tarihi

            If Len(HexVeri(98)) = 1 Then HexVeri(98) = "0" & HexVeri(98)
            ' The last record time is built from bytes 99, 98 and 97, then 101:102. Each byte's
            ' hex text is used as it is, padded to two characters, so the string always has the
            ' same fixed layout.
            If Len(HexVeri(99)) = 1 Then HexVeri(99) = "0" & HexVeri(99)
            If Len(HexVeri(97)) = 1 Then HexVeri(97) = "0" & HexVeri(97)
            If Len(HexVeri(101)) = 1 Then HexVeri(101) = "0" & HexVeri(101)
            If Len(HexVeri(102)) = 1 Then HexVeri(102) = "0" & HexVeri(102)

            yyy = (HexVeri(99) & "/" & HexVeri(98) & "/" & HexVeri(97) & "  " & HexVeri(101) & ":" & HexVeri(102))

            ' An "FF" in any of the first four fields disables VeriOku and DataTime and shows a
            ' message, but parsing goes on and SonTarih still shows the FF text. The minute byte
            ' 102 is not part of the check.
            If HexVeri(99) = "FF" Or HexVeri(98) = "FF" Or HexVeri(97) = "FF" Or HexVeri(101) = "FF" Then
                VeriOku.Enabled = False
                DataTime.Enabled = False
                MsgBox("#HATA09#  Limnigrafdan Düzgün Bilgi Gelmedi", MsgBoxStyle.Information)
            End If

            SonTarih.Text = yyy
            'Rs485 Bilgileri
            If Mid(HexVeri(141), 1, 1) = "B" Then
                ' RS485 shows "Açık" only when the first hex character of byte 141 is "B";
                ' anything else shows "Kapalı".
                RS485.Text = "Açık"
            Else
                RS485.Text = "Kapalı"
            End If

            'Bekleme (Örnekleme Zamanı)  Süreleri
            If Len(HexVeri(12)) = 1 Then HexVeri(12) = "0" & HexVeri(12)
            ' The wait time is another 16-bit, low-byte-first pair, from bytes 13/12.
            yyy = HexVeri(13) & HexVeri(12)
            BeklemeSuresi = Convert.ToInt32(yyy, 16)
            'Kurulum Bilgileri
            'kurulum gün
            If Len(HexVeri(16)) = 1 Then HexVeri(16) = "0" & HexVeri(16)
            'kurulum ay
            If Len(HexVeri(15)) = 1 Then HexVeri(15) = "0" & HexVeri(15)
            'kurulum yil
            If Len(HexVeri(14)) = 1 Then HexVeri(14) = "0" & HexVeri(14)
            'kurulum saat
            If Len(HexVeri(18)) = 1 Then HexVeri(18) = "0" & HexVeri(18)
            'kurulum dakika
            If Len(HexVeri(19)) = 1 Then HexVeri(19) = "0" & HexVeri(19)

            ' After padding, the field from byte 16 fills characters 1-2, byte 15 fills 4-5 and
            ' byte 14 fills 7-8. That fixed layout is what lets Mid(yyy, 7, 2) on the next line
            ' pick exactly byte 14's two hex characters for Kurulumyil.
            yyy = (HexVeri(16) & "/" & HexVeri(15) & "/" & HexVeri(14) & "  " & HexVeri(18) & ":" & HexVeri(19))
            Kurulumyil = Mid(yyy, 7, 2)
            ' GunSayisi gets the full install text just before gunhesapla() is called. KurTar and
            ' KurTarih then receive the same string.
            GunSayisi = yyy
            gunhesapla()
            KurTar.Text = yyy
            KurTarih = yyy

            'eşik değeri

            If Len(HexVeri(25)) = 1 Then HexVeri(25) = "0" & HexVeri(25)

            ' The threshold comes from bytes 26/25. After conversion, yyy holds its decimal text,
            ' and the eksicek block below reads yyy again.
            yyy = HexVeri(26) & HexVeri(25)
            yyy = Convert.ToInt32(yyy, 16)
            Esel.Text = yyy

            'ortalama debi
            OrtUrt.Text = DecVeri(27)
            'ortalama aralık
            Aralik.Text = DecVeri(28)
            Bolen.Text = DecVeri(36)

            ' This method reads no device clock, so LimTar is blanked rather than left showing an
            ' older value.
            LimTar.Text = "  "

            ' The reset button is disabled and AnlikSev shows "Reset Edilmiş", unless eksicek is
            ' True. In that case AnlikSev is overwritten from yyy, which still holds the threshold
            ' value from bytes 26/25.
            ResButon.Enabled = False
            AnlikSev.Text = "Reset Edilmiş"

            If eksicek = True Then
                If Len(yyy) = 5 Then
                    ' A five-digit value whose first two digits equal 65 (65000 to 65535) is shown
                    ' as a negative number, 65536 minus the value. For example, 65526 becomes
                    ' "-10". A value such as 64999, or any shorter one, is shown unchanged.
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
            ' All three boxes were cleared just above, so any byte 30 value other than these seven
            ' exact strings leaves them all unchecked. In each single-line If, every
            ' colon-separated assignment runs only when the test matches.
            If HexVeri(30) = "D4" Then AltAlarmCheck.Checked = True : UstAlarmcheck.Checked = True : HizliAlarmCheck.Checked = False
            If HexVeri(30) = "94" Then AltAlarmCheck.Checked = False : UstAlarmcheck.Checked = True : HizliAlarmCheck.Checked = False
            If HexVeri(30) = "54" Then AltAlarmCheck.Checked = True : UstAlarmcheck.Checked = False : HizliAlarmCheck.Checked = False
            If HexVeri(30) = "34" Then AltAlarmCheck.Checked = False : UstAlarmcheck.Checked = False : HizliAlarmCheck.Checked = True
            If HexVeri(30) = "F4" Then AltAlarmCheck.Checked = True : UstAlarmcheck.Checked = True : HizliAlarmCheck.Checked = True
            If HexVeri(30) = "74" Then AltAlarmCheck.Checked = True : UstAlarmcheck.Checked = False : HizliAlarmCheck.Checked = True
            If HexVeri(30) = "B4" Then AltAlarmCheck.Checked = False : UstAlarmcheck.Checked = True : HizliAlarmCheck.Checked = True

            If Len(HexVeri(34)) = 1 Then HexVeri(34) = "0" & HexVeri(34)
            ' The upper, lower and fast-rise limits are each 16-bit, low-byte-first pairs: 35/34,
            ' 33/32 and 11/10, respectively. The same padding rule applies to each low byte.
            yyy = HexVeri(35) & HexVeri(34)
            yyy = Convert.ToInt32(yyy, 16)
            UstAlarm.Text = yyy
            If Len(HexVeri(32)) = 1 Then HexVeri(32) = "0" & HexVeri(32)
            yyy = HexVeri(33) & HexVeri(32)
            yyy = Convert.ToInt32(yyy, 16)
            AltAlarm.Text = yyy
            If Len(HexVeri(10)) = 1 Then HexVeri(10) = "0" & HexVeri(10)
            yyy = HexVeri(11) & HexVeri(10)
            yyy = Convert.ToInt32(yyy, 16)
            HizAlarm.Text = yyy

            'RING1
            If Len(HexVeri(69)) = 1 Then HexVeri(69) = "0" & HexVeri(69)
            ' Each of the five data-date blocks pads five bytes and joins them in the same layout
            ' as the last record time. Only the first two characters are tested for "FF"; a match
            ' leaves the box empty, otherwise the whole text is shown. Here the bytes are 69, 68,
            ' 67, then 71:72.
            If Len(HexVeri(68)) = 1 Then HexVeri(68) = "0" & HexVeri(68)
            If Len(HexVeri(67)) = 1 Then HexVeri(67) = "0" & HexVeri(67)
            If Len(HexVeri(71)) = 1 Then HexVeri(71) = "0" & HexVeri(71)
            If Len(HexVeri(72)) = 1 Then HexVeri(72) = "0" & HexVeri(72)
            yyy = (HexVeri(69) & "/" & HexVeri(68) & "/" & HexVeri(67) & "  " & HexVeri(71) & ":" & HexVeri(72))

            If Mid(yyy, 1, 2) = "FF" Then VerTar1.Text = "" Else VerTar1.Text = yyy

            'RING2
            If Len(HexVeri(75)) = 1 Then HexVeri(75) = "0" & HexVeri(75)
            If Len(HexVeri(74)) = 1 Then HexVeri(74) = "0" & HexVeri(74)
            If Len(HexVeri(73)) = 1 Then HexVeri(73) = "0" & HexVeri(73)
            If Len(HexVeri(77)) = 1 Then HexVeri(77) = "0" & HexVeri(77)
            If Len(HexVeri(78)) = 1 Then HexVeri(78) = "0" & HexVeri(78)
            yyy = (HexVeri(75) & "/" & HexVeri(74) & "/" & HexVeri(73) & "  " & HexVeri(77) & ":" & HexVeri(78))

            If Mid(yyy, 1, 2) = "FF" Then VerTar2.Text = "" Else VerTar2.Text = yyy

            'RING3
            If Len(HexVeri(81)) = 1 Then HexVeri(81) = "0" & HexVeri(81)
            If Len(HexVeri(80)) = 1 Then HexVeri(80) = "0" & HexVeri(80)
            If Len(HexVeri(79)) = 1 Then HexVeri(79) = "0" & HexVeri(79)
            If Len(HexVeri(83)) = 1 Then HexVeri(83) = "0" & HexVeri(83)
            If Len(HexVeri(84)) = 1 Then HexVeri(84) = "0" & HexVeri(84)
            yyy = (HexVeri(81) & "/" & HexVeri(80) & "/" & HexVeri(79) & "  " & HexVeri(83) & ":" & HexVeri(84))

            If Mid(yyy, 1, 2) = "FF" Then VerTar3.Text = "" Else VerTar3.Text = yyy

            'RING4
            If Len(HexVeri(87)) = 1 Then HexVeri(87) = "0" & HexVeri(87)
            If Len(HexVeri(86)) = 1 Then HexVeri(86) = "0" & HexVeri(86)
            If Len(HexVeri(85)) = 1 Then HexVeri(85) = "0" & HexVeri(85)
            If Len(HexVeri(89)) = 1 Then HexVeri(89) = "0" & HexVeri(89)
            If Len(HexVeri(90)) = 1 Then HexVeri(90) = "0" & HexVeri(90)
            yyy = (HexVeri(87) & "/" & HexVeri(86) & "/" & HexVeri(85) & "  " & HexVeri(89) & ":" & HexVeri(90))

            If Mid(yyy, 1, 2) = "FF" Then VerTar4.Text = "" Else VerTar4.Text = yyy

            'RING5
            If Len(HexVeri(93)) = 1 Then HexVeri(93) = "0" & HexVeri(93)
            If Len(HexVeri(92)) = 1 Then HexVeri(92) = "0" & HexVeri(92)
            If Len(HexVeri(91)) = 1 Then HexVeri(91) = "0" & HexVeri(91)
            If Len(HexVeri(95)) = 1 Then HexVeri(95) = "0" & HexVeri(95)
            If Len(HexVeri(96)) = 1 Then HexVeri(96) = "0" & HexVeri(96)
            yyy = (HexVeri(93) & "/" & HexVeri(92) & "/" & HexVeri(91) & "  " & HexVeri(95) & ":" & HexVeri(96))

            If Mid(yyy, 1, 2) = "FF" Then VerTar5.Text = "" Else VerTar5.Text = yyy

            'RINGLER IPTAL

            'RING 1 İPTAL

            If Len(HexVeri(39)) = 1 Then HexVeri(39) = "0" & HexVeri(39)
            ' The five ring dates use the same layout, each six bytes further on: 39/38/37 41:42,
            ' then 45/44/43 47:48, and so on. In some blocks the padding order differs from the
            ' join order, which only affects which byte is padded first.
            If Len(HexVeri(37)) = 1 Then HexVeri(37) = "0" & HexVeri(37)
            If Len(HexVeri(38)) = 1 Then HexVeri(38) = "0" & HexVeri(38)
            If Len(HexVeri(41)) = 1 Then HexVeri(41) = "0" & HexVeri(41)
            If Len(HexVeri(42)) = 1 Then HexVeri(42) = "0" & HexVeri(42)
            yyy = (HexVeri(39) & "/" & HexVeri(38) & "/" & HexVeri(37) & "  " & HexVeri(41) & ":" & HexVeri(42))

            If Mid(yyy, 1, 2) = "FF" Then Ring1.Text = "" Else Ring1.Text = yyy

            'RING 2 İPTAL

            If Len(HexVeri(44)) = 1 Then HexVeri(44) = "0" & HexVeri(44)
            If Len(HexVeri(45)) = 1 Then HexVeri(45) = "0" & HexVeri(45)
            If Len(HexVeri(43)) = 1 Then HexVeri(43) = "0" & HexVeri(43)
            If Len(HexVeri(47)) = 1 Then HexVeri(47) = "0" & HexVeri(47)
            If Len(HexVeri(48)) = 1 Then HexVeri(48) = "0" & HexVeri(48)
            yyy = (HexVeri(45) & "/" & HexVeri(44) & "/" & HexVeri(43) & "  " & HexVeri(47) & ":" & HexVeri(48))

            If Mid(yyy, 1, 2) = "FF" Then Ring2.Text = "" Else Ring2.Text = yyy

            'RING 3 İPTAL

            If Len(HexVeri(51)) = 1 Then HexVeri(51) = "0" & HexVeri(51)
            If Len(HexVeri(50)) = 1 Then HexVeri(50) = "0" & HexVeri(50)
            If Len(HexVeri(49)) = 1 Then HexVeri(49) = "0" & HexVeri(49)
            If Len(HexVeri(53)) = 1 Then HexVeri(53) = "0" & HexVeri(53)
            If Len(HexVeri(54)) = 1 Then HexVeri(54) = "0" & HexVeri(54)
            yyy = (HexVeri(51) & "/" & HexVeri(50) & "/" & HexVeri(49) & "  " & HexVeri(53) & ":" & HexVeri(54))

            If Mid(yyy, 1, 2) = "FF" Then Ring3.Text = "" Else Ring3.Text = yyy

            'RING 4 İPTAL

            If Len(HexVeri(57)) = 1 Then HexVeri(57) = "0" & HexVeri(57)
            If Len(HexVeri(56)) = 1 Then HexVeri(56) = "0" & HexVeri(56)
            If Len(HexVeri(55)) = 1 Then HexVeri(55) = "0" & HexVeri(55)
            If Len(HexVeri(59)) = 1 Then HexVeri(59) = "0" & HexVeri(59)
            If Len(HexVeri(60)) = 1 Then HexVeri(60) = "0" & HexVeri(60)
            yyy = (HexVeri(57) & "/" & HexVeri(56) & "/" & HexVeri(55) & "  " & HexVeri(59) & ":" & HexVeri(60))

            If Mid(yyy, 1, 2) = "FF" Then Ring4.Text = "" Else Ring4.Text = yyy

            'RING 5 İPTAL

            If Len(HexVeri(63)) = 1 Then HexVeri(63) = "0" & HexVeri(63)
            If Len(HexVeri(62)) = 1 Then HexVeri(62) = "0" & HexVeri(62)
            If Len(HexVeri(61)) = 1 Then HexVeri(61) = "0" & HexVeri(61)
            If Len(HexVeri(65)) = 1 Then HexVeri(65) = "0" & HexVeri(65)
            If Len(HexVeri(66)) = 1 Then HexVeri(66) = "0" & HexVeri(66)
            yyy = (HexVeri(63) & "/" & HexVeri(62) & "/" & HexVeri(61) & "  " & HexVeri(65) & ":" & HexVeri(66))

            If Mid(yyy, 1, 2) = "FF" Then Ring5.Text = "" Else Ring5.Text = yyy

            ' Optic yada basınc ayrımı
            If Len(HexVeri(168)) = 1 Then HexVeri(168) = "0" & HexVeri(168)
            ' The serial number is the 16-bit, low-byte-first pair 169/168, converted to decimal
            ' text.
            yyy = HexVeri(169) & HexVeri(168)
            yyy = Convert.ToInt32(yyy, 16)
            ' CihazType starts as "Optik". DecVeri(170) equal to "17" or "11" writes the optical
            ' label, and "33" switches to "Basinc". Any other value leaves SeriNoTipi untouched
            ' while CihazType stays "Optik".
            CihazType = "Optik"

            If DecVeri(170) = "17" Or DecVeri(170) = "11" Then SeriNoTipi.Text = yyy & "   Optik Kodlu Limnigraf"

            If DecVeri(170) = "33" Then
                CihazType = "Basinc"
                SeriNoTipi.Text = yyy & "   Basınc Sensörlü Limnigraf"
            End If

        Catch ex As Exception
            ' Any exception ends up here, whether from non-hex text in Convert.ToInt32, an index
            ' past the end of the arrays, or a bar value out of range. The timers are stopped,
            ' AktarDurdur is hidden and VeriOku is re-enabled. Controls filled before the failure
            ' keep their new values.
            ReadTime.Enabled = False
            Timeout.Enabled = False
            DataTime.Enabled = False
            AktarDurdur.Visible = False
            VeriOku.Enabled = True
            MsgBox("#HATA02#  Limnigrafdan Bilgi Eksik Geldi", MsgBoxStyle.Information)
        End Try
    End Sub
#End Region

#Region "Veri Bilgileri Oluşturulması"

    ''' <summary>
    ''' Reads the "IS" settings frame behind the two-byte "ID" header of a download: every
    ''' SetupOku index + 2. It also sets what DosyaOl needs (HavzaAdi, IstasyonAdi, KurTarih,
    ''' GunSayisi, Kurulumyil, BeklemeSuresi), as ResetVeriSetup does.
    ''' </summary>
    Public Sub VeriSetup()
        ' Only Timeout is stopped here; unlike RResetVeriSetup, VeriReset is not changed.
        Timeout.Enabled = False
        Try
            ' Region and basin come from DecVeri(18) and DecVeri(19), and HavzaAdi gets the same
            ' three-character padding as in the reset reader.
            Bolge.Text = DecVeri(18)
            Havza.Text = DecVeri(19)
            HavzaAdi = Havza.Text
            If Len(HavzaAdi) = 1 Then HavzaAdi = "00" & HavzaAdi
            If Len(HavzaAdi) = 2 Then HavzaAdi = "0" & HavzaAdi

            Dim DegerTrim As String
            Dim DegerTrimD As String
            Dim Sayfa As Integer

            ' The station is the low-byte-first pair 21/20, padded and converted as in the reset
            ' reader, then padded to five characters for IstasyonAdi.
            If Len(HexVeri(20)) = 1 Then HexVeri(20) = "0" & HexVeri(20)
            DegerTrim = HexVeri(21) & HexVeri(20)
            Istasyom.Text = Convert.ToInt32(DegerTrim, 16)
            IstasyonAdi = Istasyom.Text
            If Len(IstasyonAdi) = 1 Then IstasyonAdi = "0000" & IstasyonAdi
            If Len(IstasyonAdi) = 2 Then IstasyonAdi = "000" & IstasyonAdi
            If Len(IstasyonAdi) = 3 Then IstasyonAdi = "00" & IstasyonAdi
            If Len(IstasyonAdi) = 4 Then IstasyonAdi = "0" & IstasyonAdi

            '***********************************Hafıza Durumu
            If Len(HexVeri(155)) = 1 Then HexVeri(155) = "0" & HexVeri(155)
            ' The memory fill's low bytes are 156/155, and byte 157 supplies the page.
            DegerTrimD = HexVeri(156) & HexVeri(155)
            ' Byte 157 picks a 32768-byte bank: A1 is 0, A3 is 1, and so on up to AF as 7.
            If HexVeri(157) = "A1" Then Sayfa = 0
            If HexVeri(157) = "A3" Then Sayfa = 1
            If HexVeri(157) = "A5" Then Sayfa = 2
            If HexVeri(157) = "A7" Then Sayfa = 3
            If HexVeri(157) = "A9" Then Sayfa = 4
            If HexVeri(157) = "AB" Then Sayfa = 5
            If HexVeri(157) = "AD" Then Sayfa = 6
            If HexVeri(157) = "AF" Then Sayfa = 7
            ' If byte 157 matches none of the eight strings, Sayfa keeps 0 from its declaration.
            ' For example, "A5" gives 2 * 32768 = 65536, and with bytes 156/155 "00"/"10" the fill
            ' is 65552.
            Sayfa = Val(Sayfa) * 32768
            HafizaDur = Convert.ToInt32(DegerTrimD, 16)
            HafizaDur = Val(HafizaDur) + Val(Sayfa)
            HDeger.Text = HafizaDur
            HDeger.Text = HDeger.Text & " Byte"
            ' An out-of-range fill throws here, which reaches the outer Catch and stops the rest
            ' of the parse.
            HafizaDurum.Value = HafizaDur
            Veribar.Maximum = 4000 * 68

            '*************************SonTarih
            If Len(HexVeri(149)) = 1 Then HexVeri(149) = "0" & HexVeri(149)
            If Len(HexVeri(150)) = 1 Then HexVeri(150) = "0" & HexVeri(150)
            If Len(HexVeri(151)) = 1 Then HexVeri(151) = "0" & HexVeri(151)
            If Len(HexVeri(153)) = 1 Then HexVeri(153) = "0" & HexVeri(153)
            If Len(HexVeri(154)) = 1 Then HexVeri(154) = "0" & HexVeri(154)
            ' The last record time is built from bytes 151, 150 and 149, then 153:154. The
            ' following FF test covers the first four of these and lets parsing continue after the
            ' message.
            DegerTrim = HexVeri(151) & "/" & HexVeri(150) & "/" & HexVeri(149) & "  " & HexVeri(153) & ":" & HexVeri(154)
            If HexVeri(151) = "FF" Or HexVeri(150) = "FF" Or HexVeri(149) = "FF" Or HexVeri(153) = "FF" Then
                VeriOku.Enabled = False ' Zamanlıcıyı Kapat
                DataTime.Enabled = False
                MsgBox("#HATA09#  Limnigrafdan Düzgün Bilgi Gelmedi", MsgBoxStyle.Information)
            End If
            SonTarih.Text = DegerTrim

            '*************************Birim ve RS485
            Birim.Text = "cm"
            ' Birim defaults to "cm", and the second hex character of byte 138 may change it. If
            ' HexVeri(138) is a single character, Mid returns "" and "cm" stays. The first
            ' character alone decides RS485.
            If Mid(HexVeri(138), 2, 1) = "3" Then Birim.Text = "cm"
            If Mid(HexVeri(138), 2, 1) = "0" Then Birim.Text = "mm"
            If Mid(HexVeri(138), 2, 1) = "4" Then Birim.Text = "2mm"
            If Mid(HexVeri(138), 1, 1) = "B" Then
                RS485.Text = "Açık"
            Else
                RS485.Text = "Kapalı"
            End If

            '*************************Maksimum  Zamanı
            If Len(HexVeri(145)) = 1 Then HexVeri(145) = "0" & HexVeri(145)
            DegerTrim = HexVeri(146) & HexVeri(145)
            ' Maksimum shows the 16-bit value from 146/145, then byte 148 and byte 147, each
            ' padded, in that order. For example, 0x0123 with bytes 148 = "9" and 147 = "5" shows
            ' "291 09:05".
            Maksimum.Text = Convert.ToInt32(DegerTrim, 16)
            DegerTrim = HexVeri(147)
            If Len(DegerTrim) = 1 Then DegerTrim = "0" & DegerTrim
            DegerTrimD = HexVeri(148)
            If Len(DegerTrimD) = 1 Then DegerTrimD = "0" & DegerTrimD
            Maksimum.Text = Maksimum.Text & " " & DegerTrimD & ":" & DegerTrim

            '*************************Minumum  Zamanı
            If Len(HexVeri(141)) = 1 Then HexVeri(141) = "0" & HexVeri(141)
            DegerTrim = HexVeri(142) & HexVeri(141)
            ' Minumum follows the same layout, from the value pair 142/141 and then bytes 144 and
            ' 143.
            Minumum.Text = Convert.ToInt32(DegerTrim, 16)
            DegerTrim = HexVeri(143)
            If Len(DegerTrim) = 1 Then DegerTrim = "0" & DegerTrim
            DegerTrimD = HexVeri(144)
            If Len(DegerTrimD) = 1 Then DegerTrimD = "0" & DegerTrimD
            Minumum.Text = Minumum.Text & " " & DegerTrimD & ":" & DegerTrim

            '*************************Alarm Durumu
            DegerTrim = DecVeri(158)
            ' DecVeri(158) is turned into binary text by LongToBinary, and characters 3 to 6 are
            ' tested as flags. The tests run in order, and each match overwrites AlarmText and
            ' AlarmTipi, so with several flags set the battery flag (character 6) wins. No branch
            ' clears the alarm state when all four are "0".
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

            '*************************Pil Durumu
            Try
                ' This inner Try swallows any failure in the battery calculation. The remaining
                ' fields are still parsed, while Label16, PilDurumu and Label34 keep whatever they
                ' held before.
                DegerTrimD = DecVeri(159)
                DegerTrimD = LongToBinary(DegerTrimD, True)
                Dim YeniAdet As String
                YeniAdet = "375"
                If Len(HexVeri(159)) = 1 Then HexVeri(159) = "0" & HexVeri(159)
                ' When the third character of byte 159's binary text is not "1", a "1" is prefixed
                ' to its hex text, which adds 256 to a two-digit byte: "80" becomes "180" = 384.
                If Mid(DegerTrimD, 3, 1) = "1" Then
                Else
                    HexVeri(159) = "1" & HexVeri(159)
                End If
                YeniAdet = Convert.ToInt32(HexVeri(159), 16) ' Sayac degeri
                ' The count n gives 2560 / (1024 - n). For n = 384 that is 4.000000, so Label16
                ' shows "4.00", and the next steps drop the dot to give "400". For n = 300 the
                ' result is 3.535911, giving "3.53" and "353".
                YeniAdet = Format(2560 / (1024 - Val(YeniAdet)), "0.000000")
                Label16.Text = Mid(YeniAdet, 1, 4)   ' Volt yazdırma
                YeniAdet = Mid(YeniAdet, 1, 1) & Mid(YeniAdet, 3, 2)
                ' PilDurumu rejects a value outside its range; the inner Catch absorbs that.
                PilDurumu.Value = YeniAdet
                Label34.Text = "Pili Değiştirin"
                ' The thresholds rise and each match overwrites the last, so the highest one
                ' passed decides the text: 353 gives "Çok İyi", 400 gives "Mükemmel", and 325 or
                ' below stays "Pili Değiştirin". YeniAdet is a String, so each comparison converts
                ' it to a number.
                If YeniAdet > 315 Then Label34.Text = "Pili Değiştirin"
                If YeniAdet > 325 Then Label34.Text = "Kotü"
                If YeniAdet > 335 Then Label34.Text = "İyi"
                If YeniAdet > 345 Then Label34.Text = "Çok İyi"
                If YeniAdet > 358 Then Label34.Text = "Mükemmel"
            Catch ex As Exception

            End Try

            '*************************Eşel
            If Len(HexVeri(22)) = 1 Then HexVeri(22) = "0" & HexVeri(22)
            DegerTrim = HexVeri(23) & HexVeri(22)
            ' The threshold is the pair 23/22. OrtUrt, Aralik and Bolen are shown as their DecVeri
            ' values.
            Esel.Text = Convert.ToInt32(DegerTrim, 16)
            OrtUrt.Text = DecVeri(24)
            Aralik.Text = DecVeri(25)
            Bolen.Text = DecVeri(33)

            'Bekleme (Örnekleme Zamanı)  Süreleri
            If Len(HexVeri(9)) = 1 Then HexVeri(9) = "0" & HexVeri(9)
            ' The wait time is the pair 10/9.
            DegerTrim = HexVeri(10) & HexVeri(9)
            BeklemeSuresi = Convert.ToInt32(DegerTrim, 16)

            'Kurulum Bilgileri
            If Len(HexVeri(13)) = 1 Then HexVeri(13) = "0" & HexVeri(13)
            If Len(HexVeri(12)) = 1 Then HexVeri(12) = "0" & HexVeri(12)
            If Len(HexVeri(11)) = 1 Then HexVeri(11) = "0" & HexVeri(11)
            If Len(HexVeri(15)) = 1 Then HexVeri(15) = "0" & HexVeri(15)
            If Len(HexVeri(16)) = 1 Then HexVeri(16) = "0" & HexVeri(16)
            ' The install date comes from bytes 13, 12 and 11, then 15:16. Mid(DegerTrim, 7, 2)
            ' therefore takes byte 11's two hex characters.
            DegerTrim = HexVeri(13) & "/" & HexVeri(12) & "/" & HexVeri(11) & "  " & HexVeri(15) & ":" & HexVeri(16)
            Kurulumyil = Mid(DegerTrim, 7, 2)
            GunSayisi = DegerTrim
            gunhesapla()
            KurTar.Text = DegerTrim
            KurTarih = DegerTrim

            '*************************Limnigraf Tarihi
            If Len(HexVeri(165)) = 1 Then HexVeri(165) = "0" & HexVeri(165)
            If Len(HexVeri(164)) = 1 Then HexVeri(164) = "0" & HexVeri(164)
            If Len(HexVeri(163)) = 1 Then HexVeri(163) = "0" & HexVeri(163)
            If Len(HexVeri(167)) = 1 Then HexVeri(167) = "0" & HexVeri(167)
            If Len(HexVeri(168)) = 1 Then HexVeri(168) = "0" & HexVeri(168)
            DegerTrim = HexVeri(165) & "/" & HexVeri(164) & "/" & HexVeri(163) & "  " & HexVeri(167) & ":" & HexVeri(168)
            ' The device clock is built from bytes 165, 164 and 163, then 167:168, in the same
            ' padded layout.
            LimTar.Text = DegerTrim

            'Anlık Seviye Okunmaktadır
            If Len(HexVeri(139)) = 1 Then HexVeri(139) = "0" & HexVeri(139)
            DegerTrim = HexVeri(140) & HexVeri(139)
            DegerTrim = Convert.ToInt32(DegerTrim, 16)
            ' The current level is the pair 140/139. When eksicek is True, a five-digit value
            ' starting with 65 is shown as a negative number, as in the reset reader: 65535
            ' becomes "-1".
            AnlikSev.Text = DegerTrim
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
            DegerTrim = DecVeri(27)
            ' Characters 3, 4 and 5 of DecVeri(27)'s binary text set the upper, lower and
            ' fast-rise boxes. Every box is set explicitly to True or False, so no earlier state
            ' survives. Verigec is overwritten again here.
            DegerTrim = LongToBinary(DegerTrim, True)
            Verigec = DegerTrim
            If Mid(DegerTrim, 3, 1) = "1" Then UstAlarmcheck.Checked = True Else UstAlarmcheck.Checked = False
            If Mid(DegerTrim, 4, 1) = "1" Then AltAlarmCheck.Checked = True Else AltAlarmCheck.Checked = False
            If Mid(DegerTrim, 5, 1) = "1" Then HizliAlarmCheck.Checked = True Else HizliAlarmCheck.Checked = False
            ' Üst Alarm
            If Len(HexVeri(31)) = 1 Then HexVeri(31) = "0" & HexVeri(31)
            ' The upper, lower and fast-rise limits are the pairs 32/31, 30/29 and 8/7.
            DegerTrim = HexVeri(32) & HexVeri(31)
            DegerTrim = Convert.ToInt32(DegerTrim, 16)
            UstAlarm.Text = DegerTrim
            ' Alt Alarm
            If Len(HexVeri(29)) = 1 Then HexVeri(29) = "0" & HexVeri(29)
            DegerTrim = HexVeri(30) & HexVeri(29)
            DegerTrim = Convert.ToInt32(DegerTrim, 16)
            AltAlarm.Text = DegerTrim
            'Hizli Alarm
            If Len(HexVeri(7)) = 1 Then HexVeri(7) = "0" & HexVeri(7)
            DegerTrim = HexVeri(8) & HexVeri(7)
            DegerTrim = Convert.ToInt32(DegerTrim, 16)
            HizAlarm.Text = DegerTrim

            '*************************Veri Tarihleri
            If Len(HexVeri(66)) = 1 Then HexVeri(66) = "0" & HexVeri(66)
            If Len(HexVeri(65)) = 1 Then HexVeri(65) = "0" & HexVeri(65)
            If Len(HexVeri(64)) = 1 Then HexVeri(64) = "0" & HexVeri(64)
            If Len(HexVeri(68)) = 1 Then HexVeri(68) = "0" & HexVeri(68)
            If Len(HexVeri(69)) = 1 Then HexVeri(69) = "0" & HexVeri(69)
            ' The five data dates start at bytes 66/65/64 68:69 and move six bytes on each time. A
            ' box stays empty when the first field is "FF".
            DegerTrim = HexVeri(66) & "/" & HexVeri(65) & "/" & HexVeri(64) & "  " & HexVeri(68) & ":" & HexVeri(69)
            If Mid(DegerTrim, 1, 2) = "FF" Then VerTar1.Text = "" Else VerTar1.Text = DegerTrim

            If Len(HexVeri(72)) = 1 Then HexVeri(72) = "0" & HexVeri(72)
            If Len(HexVeri(71)) = 1 Then HexVeri(71) = "0" & HexVeri(71)
            If Len(HexVeri(70)) = 1 Then HexVeri(70) = "0" & HexVeri(70)
            If Len(HexVeri(74)) = 1 Then HexVeri(74) = "0" & HexVeri(74)
            If Len(HexVeri(75)) = 1 Then HexVeri(75) = "0" & HexVeri(75)
            DegerTrim = HexVeri(72) & "/" & HexVeri(71) & "/" & HexVeri(70) & "  " & HexVeri(74) & ":" & HexVeri(75)
            If Mid(DegerTrim, 1, 2) = "FF" Then VerTar2.Text = "" Else VerTar2.Text = DegerTrim

            If Len(HexVeri(78)) = 1 Then HexVeri(78) = "0" & HexVeri(78)
            If Len(HexVeri(77)) = 1 Then HexVeri(77) = "0" & HexVeri(77)
            If Len(HexVeri(76)) = 1 Then HexVeri(76) = "0" & HexVeri(76)
            If Len(HexVeri(80)) = 1 Then HexVeri(80) = "0" & HexVeri(80)
            If Len(HexVeri(81)) = 1 Then HexVeri(81) = "0" & HexVeri(81)
            DegerTrim = HexVeri(78) & "/" & HexVeri(77) & "/" & HexVeri(76) & "  " & HexVeri(80) & ":" & HexVeri(81)
            If Mid(DegerTrim, 1, 2) = "FF" Then VerTar3.Text = "" Else VerTar3.Text = DegerTrim

            If Len(HexVeri(84)) = 1 Then HexVeri(84) = "0" & HexVeri(84)
            If Len(HexVeri(83)) = 1 Then HexVeri(83) = "0" & HexVeri(83)
            If Len(HexVeri(82)) = 1 Then HexVeri(82) = "0" & HexVeri(82)
            If Len(HexVeri(86)) = 1 Then HexVeri(86) = "0" & HexVeri(86)
            If Len(HexVeri(87)) = 1 Then HexVeri(87) = "0" & HexVeri(87)
            DegerTrim = HexVeri(84) & "/" & HexVeri(83) & "/" & HexVeri(82) & "  " & HexVeri(86) & ":" & HexVeri(87)
            If Mid(DegerTrim, 1, 2) = "FF" Then VerTar4.Text = "" Else VerTar4.Text = DegerTrim

            If Len(HexVeri(90)) = 1 Then HexVeri(90) = "0" & HexVeri(90)
            If Len(HexVeri(89)) = 1 Then HexVeri(89) = "0" & HexVeri(89)
            If Len(HexVeri(88)) = 1 Then HexVeri(88) = "0" & HexVeri(88)
            If Len(HexVeri(92)) = 1 Then HexVeri(92) = "0" & HexVeri(92)
            If Len(HexVeri(93)) = 1 Then HexVeri(93) = "0" & HexVeri(93)
            DegerTrim = HexVeri(90) & "/" & HexVeri(89) & "/" & HexVeri(88) & "  " & HexVeri(92) & ":" & HexVeri(93)
            If Mid(DegerTrim, 1, 2) = "FF" Then VerTar5.Text = "" Else VerTar5.Text = DegerTrim

            '*****************************************************
            ' Halka 1 - 5
            '*****************************************************
            If Len(HexVeri(36)) = 1 Then HexVeri(36) = "0" & HexVeri(36)
            If Len(HexVeri(35)) = 1 Then HexVeri(35) = "0" & HexVeri(35)
            If Len(HexVeri(34)) = 1 Then HexVeri(34) = "0" & HexVeri(34)
            If Len(HexVeri(38)) = 1 Then HexVeri(38) = "0" & HexVeri(38)
            If Len(HexVeri(39)) = 1 Then HexVeri(39) = "0" & HexVeri(39)
            ' The five ring dates follow the same six-byte stride, starting at 36/35/34 38:39.
            DegerTrim = HexVeri(36) & "/" & HexVeri(35) & "/" & HexVeri(34) & "  " & HexVeri(38) & ":" & HexVeri(39)
            If Mid(DegerTrim, 1, 2) = "FF" Then Ring1.Text = "" Else Ring1.Text = DegerTrim

            If Len(HexVeri(42)) = 1 Then HexVeri(42) = "0" & HexVeri(42)
            If Len(HexVeri(41)) = 1 Then HexVeri(41) = "0" & HexVeri(41)
            If Len(HexVeri(40)) = 1 Then HexVeri(40) = "0" & HexVeri(40)
            If Len(HexVeri(44)) = 1 Then HexVeri(44) = "0" & HexVeri(44)
            If Len(HexVeri(45)) = 1 Then HexVeri(45) = "0" & HexVeri(45)
            DegerTrim = HexVeri(42) & "/" & HexVeri(41) & "/" & HexVeri(40) & "  " & HexVeri(44) & ":" & HexVeri(45)
            If Mid(DegerTrim, 1, 2) = "FF" Then Ring2.Text = "" Else Ring2.Text = DegerTrim

            If Len(HexVeri(48)) = 1 Then HexVeri(48) = "0" & HexVeri(48)
            If Len(HexVeri(47)) = 1 Then HexVeri(47) = "0" & HexVeri(47)
            If Len(HexVeri(46)) = 1 Then HexVeri(46) = "0" & HexVeri(46)
            If Len(HexVeri(50)) = 1 Then HexVeri(50) = "0" & HexVeri(50)
            If Len(HexVeri(51)) = 1 Then HexVeri(51) = "0" & HexVeri(51)
            DegerTrim = HexVeri(48) & "/" & HexVeri(47) & "/" & HexVeri(46) & "  " & HexVeri(50) & ":" & HexVeri(51)
            If Mid(DegerTrim, 1, 2) = "FF" Then Ring3.Text = "" Else Ring3.Text = DegerTrim

            If Len(HexVeri(54)) = 1 Then HexVeri(54) = "0" & HexVeri(54)
            If Len(HexVeri(53)) = 1 Then HexVeri(53) = "0" & HexVeri(53)
            If Len(HexVeri(52)) = 1 Then HexVeri(52) = "0" & HexVeri(52)
            If Len(HexVeri(56)) = 1 Then HexVeri(56) = "0" & HexVeri(56)
            If Len(HexVeri(57)) = 1 Then HexVeri(57) = "0" & HexVeri(57)
            DegerTrim = HexVeri(54) & "/" & HexVeri(53) & "/" & HexVeri(52) & "  " & HexVeri(56) & ":" & HexVeri(57)
            If Mid(DegerTrim, 1, 2) = "FF" Then Ring4.Text = "" Else Ring4.Text = DegerTrim

            If Len(HexVeri(60)) = 1 Then HexVeri(60) = "0" & HexVeri(60)
            If Len(HexVeri(59)) = 1 Then HexVeri(59) = "0" & HexVeri(59)
            If Len(HexVeri(58)) = 1 Then HexVeri(58) = "0" & HexVeri(58)
            If Len(HexVeri(62)) = 1 Then HexVeri(62) = "0" & HexVeri(62)
            If Len(HexVeri(63)) = 1 Then HexVeri(63) = "0" & HexVeri(63)
            DegerTrim = HexVeri(60) & "/" & HexVeri(59) & "/" & HexVeri(58) & "  " & HexVeri(62) & ":" & HexVeri(63)
            If Mid(DegerTrim, 1, 2) = "FF" Then Ring5.Text = "" Else Ring5.Text = DegerTrim

            ' Optik Veya Basınc Olup Olmadığını Kontrol Etmeliyiz.
            If Len(HexVeri(170)) = 1 Then HexVeri(170) = "0" & HexVeri(170)
            DegerTrim = HexVeri(171) & HexVeri(170)
            ' The serial number is the pair 171/170. DecVeri(172) chooses the label exactly as the
            ' reset reader does with DecVeri(170).
            DegerTrim = Convert.ToInt32(DegerTrim, 16)
            CihazType = "Optik"
            If DecVeri(172) = "17" Or DecVeri(172) = "11" Then SeriNoTipi.Text = DegerTrim & "   Optik Kodlu Limnigraf"
            If DecVeri(172) = "33" Then
                SeriNoTipi.Text = DegerTrim & "   Basınc Sensörlü Limnigraf"
                CihazType = "Basinc"
            End If
            ' SeriNumara is filled even when the type byte matches none of the three values.
            ' RResetVeriSetup never assigns it.
            SeriNumara = DegerTrim

        Catch ex As Exception
            ' The outer Catch undoes the reading state the same way as in RResetVeriSetup; errors
            ' inside the battery block never reach it.
            ReadTime.Enabled = False
            Timeout.Enabled = False
            DataTime.Enabled = False
            AktarDurdur.Visible = False
            VeriOku.Enabled = True
            MsgBox("#HATA02#  Limnigrafdan Bilgi Eksik Geldi", MsgBoxStyle.Information)
        End Try
    End Sub
#End Region

End Class
