' Decodes the reply a limnigraph sends after a reset and shows it on the form. HexVeri holds each
' received byte as a hex string and DecVeri holds the same bytes in decimal; both must be filled
' before this method runs. Two-byte values are stored low byte first. Each decoded value goes to
' the form through its matching Set method, and the method also fills shared fields such as
' HavzaAdi, IstasyonAdi, HafizaDur, BeklemeSuresi, KurTarih, Kurulumyil and CihazType. HexVeri
' entries are zero-padded in place, so callers see the padded strings afterwards.
Partial Public Class ADSLModem
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' VeriReset is set before anything is decoded, so it stays True even when decoding fails and
    ''' the Catch runs.
    ''' </summary>
    Public Sub RResetVeriSetup()
        VeriReset = True
        Dim Sayfa As Integer
        Try
            ' Region and basin come straight from decimal bytes 21 and 22. HavzaAdi is then read
            ' back from the Havza control and left-padded to three characters, so "7" becomes
            ' "007"; text of three or more characters is kept as it is.
            Call BolgeSet(DecVeri(21))
            Call HavzaSet(DecVeri(22))
            HavzaAdi = Havza.Text
            If Len(HavzaAdi) = 1 Then
                HavzaAdi = "00" + HavzaAdi
            End If
            If Len(HavzaAdi) = 2 Then
                HavzaAdi = "0" + HavzaAdi
            End If
            ' The low byte must be padded because the two hex strings are simply joined: bytes
            ' "12" and "4" would give "124" (292) instead of "1204" (4612). Every two-byte value
            ' below uses this pad-then-join pattern. The high byte goes in front, where a missing
            ' leading zero changes nothing.
            If Len(HexVeri(23)) = 1 Then
                HexVeri(23) = "0" + HexVeri(23)
            End If
            Dim IstasyonNO As String = HexVeri(24) + HexVeri(23)
            ' The station number is byte 24 (high) and byte 23 (low). IstasyonAdi is read back
            ' from Istasyom and left-padded to five characters, so "42" becomes "00042".
            Call IstasyonSet((Convert.ToInt32(IstasyonNO, 16)))
            IstasyonAdi = Istasyom.Text
            If Len(IstasyonAdi) = 1 Then
                IstasyonAdi = "0000" + IstasyonAdi
            End If
            If Len(IstasyonAdi) = 2 Then
                IstasyonAdi = "000" + IstasyonAdi

            End If
            If Len(IstasyonAdi) = 3 Then
                IstasyonAdi = "00" + IstasyonAdi
            End If
            If Len(IstasyonAdi) = 4 Then
                IstasyonAdi = "0" + IstasyonAdi
            End If
            If Len(HexVeri(103)) = 1 Then
                HexVeri(103) = "0" + HexVeri(103)
            End If
            ' The memory position within a page comes from byte 104 (high) and byte 103 (low).
            Dim Hafiza As String = HexVeri(104) + HexVeri(103)
            ' HexVeri(105) chooses a 32768-byte page: the codes "A1" to "AF", in steps of two, map
            ' to pages 0 to 7. Any other code leaves Sayfa at its default of 0.
            If HexVeri(105) = "A1" Then
                Sayfa = 0
            End If
            If HexVeri(105) = "A3" Then
                Sayfa = 1
            End If
            If HexVeri(105) = "A5" Then
                Sayfa = 2
            End If
            If HexVeri(105) = "A5" Then
                Sayfa = 2
            End If
            If HexVeri(105) = "A7" Then
                Sayfa = 3
            End If
            If HexVeri(105) = "A9" Then
                Sayfa = 4
            End If
            If HexVeri(105) = "AB" Then
                Sayfa = 5
            End If
            If HexVeri(105) = "AD" Then
                Sayfa = 6
            End If
            If HexVeri(105) = "AF" Then
                Sayfa = 7
            End If
            ' Worked example: bytes 104 = "12" and 103 = "04" give 0x1204 = 4612. With
            ' HexVeri(105) = "A3", Sayfa is 1 × 32768, so HafizaDur becomes 4612 + 32768 = 37380.
            Sayfa = Val(Sayfa) * 32768
            HafizaDur = Convert.ToInt32(Hafiza, 16)
            HafizaDur = Val(HafizaDur) + Val(Sayfa)
            Call HafizaDSet(HafizaDur)
            ' This second call builds its text from HafizaD.Text as the first call left it, then
            ' appends " Byte".
            Call HafizaDSet(HafizaD.Text + " Byte")
            Call HafizaDurumSet(HafizaDur)
            Call VerimaxSet(272000)

            ' The last-record time is taken from bytes 99, 98 and 97, then hour and minute from
            ' bytes 101 and 102. Each is padded to two characters so the string keeps a fixed
            ' width.
            If Len(HexVeri(97)) = 1 Then
                HexVeri(97) = "0" + HexVeri(97)
            End If
            If Len(HexVeri(98)) = 1 Then
                HexVeri(98) = "0" + HexVeri(98)
            End If
            If Len(HexVeri(99)) = 1 Then
                HexVeri(99) = "0" + HexVeri(99)
            End If
            If Len(HexVeri(101)) = 1 Then
                HexVeri(101) = "0" + HexVeri(101)
            End If
            If Len(HexVeri(102)) = 1 Then
                HexVeri(102) = "0" + HexVeri(102)
            End If
            Dim SonTarih As String = HexVeri(99) + "/" + HexVeri(98) + "/" + HexVeri(97) + "  " + HexVeri(101) + ":" + HexVeri(102)
            ' An "FF" in any of the first four parts disables the read button and warns the user.
            ' The text is still shown afterwards through SonTarihSet.
            If HexVeri(99) = "FF" Or HexVeri(98) = "FF" Or HexVeri(97) = "FF" Or HexVeri(101) = "FF" Then
                Call VeriOkuEnabSet(False)
                MsgBox("#HATA09#  Limnigrafdan Düzgün Bilgi Gelmedi", MsgBoxStyle.Information)
            End If
            Call SonTarihSet(SonTarih)
            ' Only the first character of byte 141 is tested, so any value from "B0" to "BF" shows
            ' RS485 as on.
            If Mid(HexVeri(141), 1, 1) = "B" Then
                Call RS485Set("Açık")
            Else : Call RS485Set("Kapalı")
            End If
            ' The wait time BeklemeSuresi is byte 13 (high) joined with byte 12 (low) and read as
            ' hex.
            Dim Bekleme As String = HexVeri(13) + HexVeri(12)
            BeklemeSuresi = Convert.ToInt32(Bekleme, 16)
            If Len(HexVeri(16)) = 1 Then
                HexVeri(16) = "0" + HexVeri(16)
            End If
            If Len(HexVeri(15)) = 1 Then
                HexVeri(15) = "0" + HexVeri(15)
            End If
            If Len(HexVeri(14)) = 1 Then
                HexVeri(14) = "0" + HexVeri(14)
            End If
            If Len(HexVeri(18)) = 1 Then
                HexVeri(18) = "0" + HexVeri(18)
            End If
            If Len(HexVeri(19)) = 1 Then
                HexVeri(19) = "0" + HexVeri(19)
            End If
            ' KurTar always has the layout "aa/bb/cc  dd:ee" with two characters per part.
            ' Mid(KurTar, 7, 2) is therefore exactly the padded byte 14, which goes into
            ' Kurulumyil. The same string is also kept in GunSayisi and KurTarih.
            Dim KurTar As String = HexVeri(16) + "/" + HexVeri(15) + "/" + HexVeri(14) + "  " + HexVeri(18) + ":" + HexVeri(19)
            Kurulumyil = Mid(KurTar, 7, 2)
            GunSayisi = KurTar
            gunhesapla()
            Call KurTarSet(KurTar)
            KurTarih = KurTar
            If Len(HexVeri(25)) = 1 Then
                HexVeri(25) = "0" + HexVeri(25)
            End If
            ' Eslestir starts as a hex string and is then replaced by its decimal value as text.
            ' The later length and Mid tests therefore count decimal digits, not hex ones.
            Dim Eslestir As String = HexVeri(26) + HexVeri(25)
            Eslestir = Convert.ToInt32(Eslestir, 16)
            Call EselSet(Eslestir)
            Call OrtUrtSet(DecVeri(27))
            Call AralikSet(DecVeri(28))
            Call BolenSet(DecVeri(36))
            Call LimTarSet("  ")
            Call ResButon1Set(False)
            Call AnlikSevSet("Reset Edilmiş")
            ' When eksicek is True, a five-digit reading that starts with "65" (65000 to 65535) is
            ' shown as negative. For example, "FFFE" gives 65534, then 65536 − 65534 = 2, and the
            ' field shows "-2". Other readings are shown unchanged. When eksicek is False, the
            ' field keeps "Reset Edilmiş".
            If eksicek = True Then
                If Len(Eslestir) = 5 Then
                    If Mid(Eslestir, 1, 2) = 65 Then
                        AnlikSevSet(Val(65536) - Val(Eslestir))
                        Call AnlikSevSet("-" + AnlikSev.Text)

                    Else
                        AnlikSevSet(Eslestir)

                    End If
                Else
                    AnlikSevSet(Eslestir)
                End If
            End If
                ' HexVeri(30) selects which alarm types are ticked: upper, lower or fast. A code
                ' not listed here leaves the three check boxes cleared.
                Call UstCheckSet(False) : AltCheckSet(False) : HizliCheckSet(False)
                ' Each code is checked on its own. The codes differ from one another, so at most
                ' one block changes the cleared defaults.
                If HexVeri(30) = "D4" Then
                    Call UstCheckSet(True)
                    Call AltCheckSet(True)
                    Call HizliCheckSet(False)
                End If
                If HexVeri(30) = "94" Then
                    Call UstCheckSet(True)
                    Call AltCheckSet(False)
                    Call HizliCheckSet(False)
                End If
                If HexVeri(30) = "54" Then
                    Call UstCheckSet(False)
                    Call AltCheckSet(True)
                    Call HizliCheckSet(False)
                End If
                If HexVeri(30) = "34" Then
                    Call UstCheckSet(False)
                    Call AltCheckSet(False)
                    Call HizliCheckSet(True)
                End If
                If HexVeri(30) = "F4" Then
                    Call UstCheckSet(True)
                    Call AltCheckSet(True)
                    Call HizliCheckSet(True)
                End If
                If HexVeri(30) = "74" Then
                    Call UstCheckSet(False)
                    Call AltCheckSet(True)
                    Call HizliCheckSet(True)
                End If
                If HexVeri(30) = "B4" Then
                    Call UstCheckSet(True)
                    Call AltCheckSet(False)
                    Call HizliCheckSet(True)
                End If
                If Len(HexVeri(34)) = 1 Then
                    HexVeri(34) = "0" + HexVeri(34)
                End If
            ' The upper alarm comes from bytes 35/34, the lower alarm from 33/32 and the rate
            ' alarm from 11/10. Each is high byte then padded low byte, shown in decimal.
            Dim Ustalarm As String = HexVeri(35) + HexVeri(34)
            Ustalarm = Convert.ToInt32(Ustalarm, 16)
                Call UstAlarmSet(Ustalarm)
                If Len(HexVeri(32)) = 1 Then
                    HexVeri(32) = "0" + HexVeri(32)
                End If
            Dim Altalarm As String = HexVeri(33) + HexVeri(32)
            Altalarm = Convert.ToInt32(Altalarm, 16)
                Call AltAlarmSet(Altalarm)
                If Len(HexVeri(10)) = 1 Then
                    HexVeri(10) = "0" + HexVeri(10)
                End If
            Dim Hizalarm As String = HexVeri(11) + HexVeri(10)
            Hizalarm = Convert.ToInt32(Hizalarm, 16)
                Call HizAlarmSet(Hizalarm)
                If Len(HexVeri(69)) = 1 Then HexVeri(69) = "0" + HexVeri(69)
                If Len(HexVeri(68)) = 1 Then HexVeri(68) = "0" + HexVeri(68)
                If Len(HexVeri(67)) = 1 Then HexVeri(67) = "0" + HexVeri(67)
                If Len(HexVeri(71)) = 1 Then HexVeri(71) = "0" + HexVeri(71)
                If Len(HexVeri(72)) = 1 Then HexVeri(72) = "0" + HexVeri(72)
                ' Five stored dates follow, built from the byte groups 67–72, 73–78, 79–84, 85–90
                ' and 91–96. The third byte of each group (70, 76, …) is skipped. If a date's
                ' first part reads "FF", that slot is shown as blank.
                Dim vertar1 As String = HexVeri(69) + "/" + HexVeri(68) + "/" + HexVeri(67) + "  " + HexVeri(71) + ":" + HexVeri(72)
                If Mid(vertar1, 1, 2) = "FF" Then
                    Call VerTar1Set("")
                Else
                    Call VerTar1Set(vertar1)
                End If
                If Len(HexVeri(75)) = 1 Then HexVeri(75) = "0" + HexVeri(75)
                If Len(HexVeri(74)) = 1 Then HexVeri(74) = "0" + HexVeri(74)
                If Len(HexVeri(73)) = 1 Then HexVeri(73) = "0" + HexVeri(73)
                If Len(HexVeri(77)) = 1 Then HexVeri(77) = "0" + HexVeri(77)
                If Len(HexVeri(78)) = 1 Then HexVeri(78) = "0" + HexVeri(78)
                Dim vertar2 As String = HexVeri(75) + "/" + HexVeri(74) + "/" + HexVeri(73) + "  " + HexVeri(77) + ":" + HexVeri(78)
                If Mid(vertar2, 1, 2) = "FF" Then
                    Call VerTar2Set("")
                Else
                    Call VerTar2Set(vertar2)
                End If
                If Len(HexVeri(81)) = 1 Then HexVeri(81) = "0" + HexVeri(81)
                If Len(HexVeri(80)) = 1 Then HexVeri(80) = "0" + HexVeri(80)
                If Len(HexVeri(79)) = 1 Then HexVeri(79) = "0" + HexVeri(79)
                If Len(HexVeri(83)) = 1 Then HexVeri(83) = "0" + HexVeri(83)
                If Len(HexVeri(84)) = 1 Then HexVeri(84) = "0" + HexVeri(84)
                Dim vertar3 As String = HexVeri(81) + "/" + HexVeri(80) + "/" + HexVeri(79) + "  " + HexVeri(83) + ":" + HexVeri(84)
                If Mid(vertar3, 1, 2) = "FF" Then
                    Call VerTar3Set("")
                Else
                    Call VerTar3Set(vertar3)
                End If
                If Len(HexVeri(87)) = 1 Then HexVeri(87) = "0" + HexVeri(87)
                If Len(HexVeri(86)) = 1 Then HexVeri(86) = "0" + HexVeri(86)
                If Len(HexVeri(85)) = 1 Then HexVeri(85) = "0" + HexVeri(85)
                If Len(HexVeri(89)) = 1 Then HexVeri(89) = "0" + HexVeri(89)
                If Len(HexVeri(90)) = 1 Then HexVeri(90) = "0" + HexVeri(90)
                Dim vertar4 As String = HexVeri(87) + "/" + HexVeri(86) + "/" + HexVeri(85) + "  " + HexVeri(89) + ":" + HexVeri(90)
                If Mid(vertar4, 1, 2) = "FF" Then
                    Call VerTar4Set("")
                Else
                    Call VerTar4Set(vertar4)
                End If
                If Len(HexVeri(93)) = 1 Then HexVeri(93) = "0" + HexVeri(93)
                If Len(HexVeri(92)) = 1 Then HexVeri(92) = "0" + HexVeri(92)
                If Len(HexVeri(91)) = 1 Then HexVeri(91) = "0" + HexVeri(91)
                If Len(HexVeri(95)) = 1 Then HexVeri(95) = "0" + HexVeri(95)
                If Len(HexVeri(96)) = 1 Then HexVeri(96) = "0" + HexVeri(96)
                Dim vertar5 As String = HexVeri(93) + "/" + HexVeri(92) + "/" + HexVeri(91) + "  " + HexVeri(95) + ":" + HexVeri(96)
                If Mid(vertar5, 1, 2) = "FF" Then
                    Call VerTar5Set("")
                Else
                    Call VerTar5Set(vertar5)
                End If
                If Len(HexVeri(39)) = 1 Then HexVeri(39) = "0" + HexVeri(39)
                If Len(HexVeri(37)) = 1 Then HexVeri(37) = "0" + HexVeri(37)
                If Len(HexVeri(38)) = 1 Then HexVeri(38) = "0" + HexVeri(38)
                If Len(HexVeri(41)) = 1 Then HexVeri(41) = "0" + HexVeri(41)
                If Len(HexVeri(42)) = 1 Then HexVeri(42) = "0" + HexVeri(42)
                ' The five ring dates use the same layout and "FF" rule, built from the groups
                ' starting at bytes 37, 43, 49, 55 and 61. The group's last date part comes first
                ' in the string.
                Dim ring1 As String = HexVeri(39) + "/" + HexVeri(38) + "/" + HexVeri(37) + "  " + HexVeri(41) + ":" + HexVeri(42)
                If Mid(ring1, 1, 2) = "FF" Then
                    Call Ring1Set("")
                Else
                    Call Ring1Set(ring1)
                End If
                If Len(HexVeri(44)) = 1 Then HexVeri(44) = "0" + HexVeri(44)
                If Len(HexVeri(45)) = 1 Then HexVeri(45) = "0" + HexVeri(45)
                If Len(HexVeri(43)) = 1 Then HexVeri(43) = "0" + HexVeri(43)
                If Len(HexVeri(47)) = 1 Then HexVeri(47) = "0" + HexVeri(47)
                If Len(HexVeri(48)) = 1 Then HexVeri(48) = "0" + HexVeri(48)
                Dim ring2 As String = HexVeri(45) + "/" + HexVeri(44) + "/" + HexVeri(43) + "  " + HexVeri(47) + ":" + HexVeri(48)
                If Mid(ring2, 1, 2) = "FF" Then
                    Call Ring2Set("")
                Else
                    Call Ring2Set(ring2)
                End If
                If Len(HexVeri(51)) = 1 Then HexVeri(51) = "0" + HexVeri(51)
                If Len(HexVeri(50)) = 1 Then HexVeri(50) = "0" + HexVeri(50)
                If Len(HexVeri(49)) = 1 Then HexVeri(49) = "0" + HexVeri(49)
                If Len(HexVeri(53)) = 1 Then HexVeri(53) = "0" + HexVeri(53)
                If Len(HexVeri(54)) = 1 Then HexVeri(54) = "0" + HexVeri(54)
                Dim ring3 As String = HexVeri(51) + "/" + HexVeri(50) + "/" + HexVeri(49) + "  " + HexVeri(53) + ":" + HexVeri(54)
                If Mid(ring3, 1, 2) = "FF" Then
                    Call Ring3Set("")
                Else
                    Call Ring3Set(ring3)
                End If
                If Len(HexVeri(57)) = 1 Then HexVeri(57) = "0" + HexVeri(57)
                If Len(HexVeri(56)) = 1 Then HexVeri(56) = "0" + HexVeri(56)
                If Len(HexVeri(55)) = 1 Then HexVeri(55) = "0" + HexVeri(55)
                If Len(HexVeri(59)) = 1 Then HexVeri(59) = "0" + HexVeri(59)
                If Len(HexVeri(60)) = 1 Then HexVeri(60) = "0" + HexVeri(60)
                Dim ring4 As String = HexVeri(57) + "/" + HexVeri(56) + "/" + HexVeri(55) + "  " + HexVeri(59) + ":" + HexVeri(60)
                If Mid(ring4, 1, 2) = "FF" Then
                    Call Ring4Set("")
                Else
                    Call Ring4Set(ring4)
                End If
                If Len(HexVeri(63)) = 1 Then HexVeri(63) = "0" + HexVeri(63)
                If Len(HexVeri(62)) = 1 Then HexVeri(62) = "0" + HexVeri(62)
                If Len(HexVeri(61)) = 1 Then HexVeri(61) = "0" + HexVeri(61)
                If Len(HexVeri(65)) = 1 Then HexVeri(65) = "0" + HexVeri(65)
                If Len(HexVeri(66)) = 1 Then HexVeri(66) = "0" + HexVeri(66)
                Dim ring5 As String = HexVeri(63) + "/" + HexVeri(62) + "/" + HexVeri(61) + "  " + HexVeri(65) + ":" + HexVeri(66)
                If Mid(ring5, 1, 2) = "FF" Then
                    Call Ring5Set("")
                Else
                    Call Ring5Set(ring5)
                End If
                If Len(HexVeri(168)) = 1 Then HexVeri(168) = "0" + HexVeri(168)
            ' The serial number Veriarasi comes from byte 169 (high) and byte 168 (low) and is
            ' kept as decimal text.
            Dim Veriarasi As String = HexVeri(169) + HexVeri(168)
            Veriarasi = Convert.ToInt32(Veriarasi, 16)
            ' DecVeri(170) gives the sensor type: 17 or 11 means optical encoder, 33 means
            ' pressure sensor. Any other value leaves the serial number field unset. The report
            ' names the type from CihazType.
            CihazType = "Optik"
            ' CihazType was set to "Optik" just before this check, so a "Basinc" value from an
            ' earlier read carries over only if code 33 appears again.
            If DecVeri(170) = "17" Or DecVeri(170) = "11" Then
                Call SeriNoSet(Veriarasi + "   Optik Kodlu Limnigraf")
            End If
            If DecVeri(170) = "33" Then
                CihazType = "Basinc"
                Call SeriNoSet(Veriarasi + "   Basınc Sensörlü Limnigraf")
            End If

        Catch ex As Exception
            ' Any exception inside the Try jumps here, for example Convert.ToInt32 meeting text
            ' that is not hex. Fields already filled keep their new values, and the rest stay as
            ' they were. Re-enabling reading lets the user request the data again.
            Call AktarDurdurVisSet(False)
                Call VeriOkuEnabSet(True)
                MsgBox("#HATA02#  Limnigrafdan Bilgi Eksik Geldi", MsgBoxStyle.Information)
        End Try


    End Sub

End Class
