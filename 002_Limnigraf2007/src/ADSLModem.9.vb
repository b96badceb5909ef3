' Fills the form's setup fields from a device reply that is already split into the HexVeri and
' DecVeri arrays, where HexVeri holds each byte as a hex string that may lack its leading zero.
' RResetSetupOku reads fixed byte positions in that reply. Multi-byte numbers are built high byte
' first after the low byte is padded, and dates are joined as slash-separated text with a time.
' Single status bytes select checkbox or label states. Every value reaches the screen through the
' matching Set method, some results are read back from the control text to be padded or extended,
' and the padded HexVeri entries stay two characters long after the call.
Partial Class ADSLModem
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Any exception raised along the way jumps to the #HATA02# message, such as Convert.ToInt32
    ''' meeting a string that is not hex, and fields set before that point keep their new values.
    ''' </summary>
    Public Sub RResetSetupOku()
        Try
            Dim tarih As String
            Dim Sayfa As Integer
            Dim a As String
            BolgeSet(DecVeri(19))
            HavzaSet(DecVeri(20))
            ' The name is read back from the Havza control after HavzaSet, then left-padded with
            ' zeros to three characters; empty or longer text passes through unchanged.
            HavzaAdi = Havza.Text
            If Len(HavzaAdi) = 1 Then HavzaAdi = "00" & HavzaAdi
            If Len(HavzaAdi) = 2 Then HavzaAdi = "0" & HavzaAdi
            ' Only the low byte needs padding, because the high byte is placed first and a missing
            ' leading zero there does not shift the value. For example, HexVeri(22) = "1" and
            ' HexVeri(21) = "A" give "10A", which is 266.
            If Len(HexVeri(21)) = 1 Then HexVeri(21) = "0" & HexVeri(21)
            a = HexVeri(22) & HexVeri(21)
            IstasyonSet(Convert.ToInt32(a, 16))
            ' Same read-back as the basin name, here padded to five characters.
            IstasyonAdi = Istasyom.Text
            If Len(IstasyonAdi) = 1 Then IstasyonAdi = "0000" & IstasyonAdi
            If Len(IstasyonAdi) = 2 Then IstasyonAdi = "000" & IstasyonAdi
            If Len(IstasyonAdi) = 3 Then IstasyonAdi = "00" & IstasyonAdi
            If Len(IstasyonAdi) = 4 Then IstasyonAdi = "0" & IstasyonAdi
            ' Bytes 102 and 101 form the low 16 bits of the memory count, and byte 103 below
            ' selects the page added on top.
            If Len(HexVeri(101)) = 1 Then HexVeri(101) = "0" & HexVeri(101)
            a = HexVeri(102) & HexVeri(101)
            ' A1, A3 and so on up to AF give Sayfa values 0 to 7. Any other byte leaves Sayfa at 0.
            If HexVeri(103) = "A1" Then Sayfa = 0
            If HexVeri(103) = "A3" Then Sayfa = 1
            If HexVeri(103) = "A5" Then Sayfa = 2
            If HexVeri(103) = "A7" Then Sayfa = 3
            If HexVeri(103) = "A9" Then Sayfa = 4
            If HexVeri(103) = "AB" Then Sayfa = 5
            If HexVeri(103) = "AD" Then Sayfa = 6
            If HexVeri(103) = "AF" Then Sayfa = 7
            ' Each Sayfa step adds 32768 on top of the 16-bit count. For example, "A3" with bytes
            ' "1F" and "04" gives 32768 + 7940 = 40708.
            Sayfa = Val(Sayfa) * 32768
            HafizaDur = Convert.ToInt32(a, 16)
            HafizaDur = Val(HafizaDur) + Val(Sayfa)
            ' The second call appends " Byte" to whatever text the first call left in HafizaD, so
            ' these two calls must stay in this order; HafizaDurumSet then receives the bare
            ' number.
            HafizaDSet(HafizaDur)

            HafizaDSet(HafizaD.Text & " Byte")
            HafizaDurumSet(HafizaDur)

            'Son Veri Geliş Tarihi
            If Len(HexVeri(96)) = 1 Then HexVeri(96) = "0" & HexVeri(96)
            If Len(HexVeri(97)) = 1 Then HexVeri(97) = "0" & HexVeri(97)
            If Len(HexVeri(95)) = 1 Then HexVeri(95) = "0" & HexVeri(95)
            If Len(HexVeri(99)) = 1 Then HexVeri(99) = "0" & HexVeri(99)
            If Len(HexVeri(100)) = 1 Then HexVeri(100) = "0" & HexVeri(100)
            tarih = HexVeri(97) & "/" & HexVeri(96) & "/" & HexVeri(95) & "  " & HexVeri(99) & ":" & HexVeri(100)
            ' An FF in any of bytes 96, 97, 99 or 100 disables the read button and shows a
            ' warning, but the date text is still written to SonTarih afterwards. Byte 95 is not
            ' tested.
            If HexVeri(96) = "FF" Or HexVeri(97) = "FF" Or HexVeri(99) = "FF" Or HexVeri(100) = "FF" Then
                VeriOkuEnabSet(False)
                MsgBox("#HATA09#  Limnigrafdan Düzgün Bilgi Gelmedi", vbInformation)
            End If
            SonTarihSet(tarih)

            'RS485
            If Mid(HexVeri(139), 1, 1) = "B" Then RS485Set("Açık") Else RS485Set("Kapalı")

            'GD16xx DIP
            If Len(HexVeri(23)) = 1 Then HexVeri(23) = "0" & HexVeri(23)
            a = HexVeri(24) & HexVeri(23)
            a = Convert.ToInt32(a, 16)
            EselSet(a)
            ' OrtUrt, Aralik and Bolen take the single decimal bytes 25, 26 and 34 as they are.
            OrtUrtSet(DecVeri(25))
            AralikSet(DecVeri(26))
            BolenSet(DecVeri(34))

            'Farklı veri tipinde verilerin yazılması
            If Len(HexVeri(14)) = 1 Then HexVeri(14) = "0" & HexVeri(14)
            If Len(HexVeri(13)) = 1 Then HexVeri(13) = "0" & HexVeri(13)
            If Len(HexVeri(12)) = 1 Then HexVeri(12) = "0" & HexVeri(12)
            If Len(HexVeri(16)) = 1 Then HexVeri(16) = "0" & HexVeri(16)
            If Len(HexVeri(17)) = 1 Then HexVeri(17) = "0" & HexVeri(17)
            ' This date has no FF test, so FF bytes appear in it unchanged. LimTar is cleared to
            ' two spaces and the first reset button is disabled.
            tarih = HexVeri(14) & "/" & HexVeri(13) & "/" & HexVeri(12) & "  " & HexVeri(16) & ":" & HexVeri(17)
            KurTarSet(tarih)
            LimTarSet("  ")
            ResButon1Set(False)

            ' "Reset Edilmiş" is the default text and stays unless eksicek replaces it with Esel's
            ' value below.
            AnlikSevSet("Reset Edilmiş")
            If eksicek = True Then
                ' A five-digit value starting with 65 is shown as a negative 16-bit reading. For
                ' bytes FF and FE, a is "65534", so 65536 - 65534 = 2 and the label reads "-2".
                ' Mid returns "65" as text and the comparison with 65 is numeric, so it matches.
                ' Values below 65000 are shown as they are.
                If Len(a) = 5 Then
                    If Mid(a, 1, 2) = 65 Then
                        AnlikSevSet(Val(65536) - Val(a))
                        AnlikSevSet("-" & AnlikSev.Text)
                    Else
                        AnlikSevSet(a)
                    End If
                Else
                    AnlikSevSet(a)
                End If
            End If

            'A Grup Veriler Yazılıyor
            UstCheckSet(False) : AltCheckSet(False) : HizliCheckSet(False)
            If HexVeri(28) = "D4" Then 'röle
                UstCheckSet(True)
                AltCheckSet(True)
                HizliCheckSet(False)
            End If
            If HexVeri(28) = "94" Then
                UstCheckSet(True)
                AltCheckSet(False)
                HizliCheckSet(False)
            End If
            If HexVeri(28) = "54" Then
                UstCheckSet(False)
                AltCheckSet(True)
                HizliCheckSet(False)
            End If
            If HexVeri(28) = "34" Then
                UstCheckSet(False)
                AltCheckSet(False)
                HizliCheckSet(True)
            End If
            If HexVeri(28) = "F4" Then
                UstCheckSet(True)
                AltCheckSet(True)
                HizliCheckSet(True)
            End If
            If HexVeri(28) = "74" Then
                UstCheckSet(False)
                AltCheckSet(True)
                HizliCheckSet(True)
            End If
            If HexVeri(28) = "B4" Then
                UstCheckSet(True)
                AltCheckSet(False)
                HizliCheckSet(True)
            End If

            ' The three alarm thresholds are pairs with the low byte at the lower index: upper
            ' from 33 and 32, lower from 31 and 30, speed from 9 and 8. Each is shown in decimal.
            If Len(HexVeri(32)) = 1 Then HexVeri(32) = "0" & HexVeri(32)
            a = HexVeri(33) & HexVeri(32)
            a = Convert.ToInt32(a, 16)
            UstAlarmSet(a)

            If Len(HexVeri(30)) = 1 Then HexVeri(30) = "0" & HexVeri(30)
            a = HexVeri(31) & HexVeri(30)
            a = Convert.ToInt32(a, 16)
            AltAlarmSet(a)

            If Len(HexVeri(8)) = 1 Then HexVeri(8) = "0" & HexVeri(8)
            a = HexVeri(9) & HexVeri(8)
            a = Convert.ToInt32(a, 16)
            HizAlarmSet(a)

            ' Each of the five VerTar records spans six bytes, starting at 65, 71, 77, 83 and 89.
            ' Offsets 2, 1 and 0 hold the date and offsets 4 and 5 the time. Only the leading part
            ' of the text, offset 2, is tested for FF, and an FF there blanks the field.
            If Len(HexVeri(67)) = 1 Then HexVeri(67) = "0" & HexVeri(67)
            If Len(HexVeri(66)) = 1 Then HexVeri(66) = "0" & HexVeri(66)
            If Len(HexVeri(65)) = 1 Then HexVeri(65) = "0" & HexVeri(65)
            If Len(HexVeri(69)) = 1 Then HexVeri(69) = "0" & HexVeri(69)
            If Len(HexVeri(70)) = 1 Then HexVeri(70) = "0" & HexVeri(70)
            tarih = HexVeri(67) & "/" & HexVeri(66) & "/" & HexVeri(65) & "  " & HexVeri(69) & ":" & HexVeri(70)
            If Mid(tarih, 1, 2) = "FF" Then
                VerTar1Set("")
            Else
                VerTar1Set(tarih)
            End If

            If Len(HexVeri(73)) = 1 Then HexVeri(73) = "0" & HexVeri(73)
            If Len(HexVeri(72)) = 1 Then HexVeri(72) = "0" & HexVeri(72)
            If Len(HexVeri(71)) = 1 Then HexVeri(71) = "0" & HexVeri(71)
            If Len(HexVeri(75)) = 1 Then HexVeri(75) = "0" & HexVeri(75)
            If Len(HexVeri(76)) = 1 Then HexVeri(76) = "0" & HexVeri(76)
            tarih = HexVeri(73) & "/" & HexVeri(72) & "/" & HexVeri(71) & "  " & HexVeri(75) & ":" & HexVeri(76)
            If Mid(tarih, 1, 2) = "FF" Then
                VerTar2Set("")
            Else
                VerTar2Set(tarih)
            End If

            If Len(HexVeri(79)) = 1 Then HexVeri(79) = "0" & HexVeri(79)
            If Len(HexVeri(78)) = 1 Then HexVeri(78) = "0" & HexVeri(78)
            If Len(HexVeri(77)) = 1 Then HexVeri(77) = "0" & HexVeri(77)
            If Len(HexVeri(81)) = 1 Then HexVeri(81) = "0" & HexVeri(81)
            If Len(HexVeri(82)) = 1 Then HexVeri(82) = "0" & HexVeri(82)
            tarih = HexVeri(79) & "/" & HexVeri(78) & "/" & HexVeri(77) & "  " & HexVeri(81) & ":" & HexVeri(82)
            If Mid(tarih, 1, 2) = "FF" Then
                VerTar3Set("")
            Else
                VerTar3Set(tarih)
            End If

            If Len(HexVeri(85)) = 1 Then HexVeri(85) = "0" & HexVeri(85)
            If Len(HexVeri(84)) = 1 Then HexVeri(84) = "0" & HexVeri(84)
            If Len(HexVeri(83)) = 1 Then HexVeri(83) = "0" & HexVeri(83)
            If Len(HexVeri(87)) = 1 Then HexVeri(87) = "0" & HexVeri(87)
            If Len(HexVeri(88)) = 1 Then HexVeri(88) = "0" & HexVeri(88)
            tarih = HexVeri(85) & "/" & HexVeri(84) & "/" & HexVeri(83) & "  " & HexVeri(87) & ":" & HexVeri(88)
            If Mid(tarih, 1, 2) = "FF" Then
                VerTar4Set("")
            Else
                VerTar4Set(tarih)
            End If

            If Len(HexVeri(91)) = 1 Then HexVeri(91) = "0" & HexVeri(91)
            If Len(HexVeri(90)) = 1 Then HexVeri(90) = "0" & HexVeri(90)
            If Len(HexVeri(89)) = 1 Then HexVeri(89) = "0" & HexVeri(89)
            If Len(HexVeri(93)) = 1 Then HexVeri(93) = "0" & HexVeri(93)
            If Len(HexVeri(94)) = 1 Then HexVeri(94) = "0" & HexVeri(94)
            tarih = HexVeri(91) & "/" & HexVeri(90) & "/" & HexVeri(89) & "  " & HexVeri(93) & ":" & HexVeri(94)
            If Mid(tarih, 1, 2) = "FF" Then
                VerTar5Set("")
            Else
                VerTar5Set(tarih)
            End If

            ' The five Ring records use the same six-byte layout, starting at 35, 41, 47, 53 and
            ' 59, with the same FF test on the leading byte.
            If Len(HexVeri(37)) = 1 Then HexVeri(37) = "0" & HexVeri(37)
            If Len(HexVeri(35)) = 1 Then HexVeri(35) = "0" & HexVeri(35)
            If Len(HexVeri(36)) = 1 Then HexVeri(36) = "0" & HexVeri(36)
            If Len(HexVeri(39)) = 1 Then HexVeri(39) = "0" & HexVeri(39)
            If Len(HexVeri(40)) = 1 Then HexVeri(40) = "0" & HexVeri(40)
            tarih = HexVeri(37) & "/" & HexVeri(36) & "/" & HexVeri(35) & "  " & HexVeri(39) & ":" & HexVeri(40)
            If Mid(tarih, 1, 2) = "FF" Then
                Ring1Set("")
            Else
                Ring1Set(tarih)
            End If

            If Len(HexVeri(42)) = 1 Then HexVeri(42) = "0" & HexVeri(42)
            If Len(HexVeri(43)) = 1 Then HexVeri(43) = "0" & HexVeri(43)
            If Len(HexVeri(41)) = 1 Then HexVeri(41) = "0" & HexVeri(41)
            If Len(HexVeri(45)) = 1 Then HexVeri(45) = "0" & HexVeri(45)
            If Len(HexVeri(46)) = 1 Then HexVeri(46) = "0" & HexVeri(46)
            tarih = HexVeri(43) & "/" & HexVeri(42) & "/" & HexVeri(41) & "  " & HexVeri(45) & ":" & HexVeri(46)
            If Mid(tarih, 1, 2) = "FF" Then
                Ring2Set("")
            Else
                Ring2Set(tarih)
            End If

            If Len(HexVeri(49)) = 1 Then HexVeri(49) = "0" & HexVeri(49)
            If Len(HexVeri(48)) = 1 Then HexVeri(48) = "0" & HexVeri(48)
            If Len(HexVeri(47)) = 1 Then HexVeri(47) = "0" & HexVeri(47)
            If Len(HexVeri(51)) = 1 Then HexVeri(51) = "0" & HexVeri(51)
            If Len(HexVeri(52)) = 1 Then HexVeri(52) = "0" & HexVeri(52)
            tarih = HexVeri(49) & "/" & HexVeri(48) & "/" & HexVeri(47) & "  " & HexVeri(51) & ":" & HexVeri(52)
            If Mid(tarih, 1, 2) = "FF" Then
                Ring3Set("")
            Else
                Ring3Set(tarih)
            End If

            If Len(HexVeri(55)) = 1 Then HexVeri(55) = "0" & HexVeri(55)
            If Len(HexVeri(54)) = 1 Then HexVeri(54) = "0" & HexVeri(54)
            If Len(HexVeri(53)) = 1 Then HexVeri(53) = "0" & HexVeri(53)
            If Len(HexVeri(57)) = 1 Then HexVeri(57) = "0" & HexVeri(57)
            If Len(HexVeri(58)) = 1 Then HexVeri(58) = "0" & HexVeri(58)
            tarih = HexVeri(55) & "/" & HexVeri(54) & "/" & HexVeri(53) & "  " & HexVeri(57) & ":" & HexVeri(58)
            If Mid(tarih, 1, 2) = "FF" Then
                Ring4Set("")
            Else
                Ring4Set(tarih)
            End If

            If Len(HexVeri(61)) = 1 Then HexVeri(61) = "0" & HexVeri(61)
            If Len(HexVeri(60)) = 1 Then HexVeri(60) = "0" & HexVeri(60)
            If Len(HexVeri(59)) = 1 Then HexVeri(59) = "0" & HexVeri(59)
            If Len(HexVeri(63)) = 1 Then HexVeri(63) = "0" & HexVeri(63)
            If Len(HexVeri(64)) = 1 Then HexVeri(64) = "0" & HexVeri(64)
            tarih = HexVeri(61) & "/" & HexVeri(60) & "/" & HexVeri(59) & "  " & HexVeri(63) & ":" & HexVeri(64)
            If Mid(tarih, 1, 2) = "FF" Then
                Ring5Set("")
            Else
                Ring5Set(tarih)
            End If

            ' The serial number comes from bytes 167 and 166, and DecVeri(168) picks the sensor
            ' text: "17" or "11" for optical code and "33" for pressure sensor. Any other value
            ' leaves SeriNo untouched.
            If Len(HexVeri(166)) = 1 Then HexVeri(166) = "0" & HexVeri(166)
            a = HexVeri(167) & HexVeri(166)
            a = Convert.ToInt32(a, 16)
            If DecVeri(168) = "17" Or DecVeri(168) = "11" Then SeriNoSet(a & "   Optik Kodlu Limnigraf")
            If DecVeri(168) = "33" Then SeriNoSet(a & "   Basınc Sensörlü Limnigraf")
        Catch ex As Exception
            MsgBox("#HATA02#  Limnigrafdan Bilgi Eksik Geldi", vbInformation)
        End Try
    End Sub
End Class
