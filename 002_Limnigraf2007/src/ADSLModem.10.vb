' Decodes a limnigraph's setup block into the form's fields and into shared fields such as
' HavzaAdi, IstasyonAdi, HafizaDur, BeklemeSuresi, KurTarih and CihazType. The block arrives as
' two parallel per-byte string arrays: HexVeri holds hex text and DecVeri holds decimal text, and
' both must be filled before the call. Multi-byte values are read low byte first, and the low byte
' is padded to two hex digits in place, so HexVeri is modified. Several steps set a control and
' then read its Text straight back, so the *Set helpers must update the control before returning.
Imports System.Data.OleDb
Imports System.IO.Ports
Partial Public Class ADSLModem
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets VeriReset first, so the flag stays True even if decoding later fails in the Catch
    ''' branch.
    ''' </summary>
    Public Sub ResetVeriSetup()
        VeriReset = True
        Try
            ' Region and basin come from the decimal forms of bytes 18 and 19, not from the hex
            ' strings.
            BolgeSet(DecVeri(18))

            HavzaSet(DecVeri(19))
            HavzaAdi = Havza.Text
            ' Left-pads the basin text to three digits, so "7" becomes "007"; text of three or
            ' more characters is kept as it is.
            If Len(HavzaAdi) = 1 Then
                HavzaAdi = "00" & HavzaAdi
            End If
            If Len(HavzaAdi) = 2 Then
                HavzaAdi = "0" & HavzaAdi
            End If

            ' The station number is little-endian, with byte 21 high and byte 20 low. Only the low
            ' byte needs padding: with high "1" and low "A" the text is "10A", which is 266,
            ' whereas without padding it would be "1A", which is 26.
            If Len(HexVeri(20)) = 1 Then HexVeri(20) = "0" & HexVeri(20)
            Dim Istasyonhex As String = HexVeri(21) & HexVeri(20)
            IstasyonSet(Convert.ToInt32(Istasyonhex, 16))
            IstasyonAdi = Istasyom.Text
            ' The four checks left-pad the station text to five digits, so "42" becomes "00042".
            If Len(IstasyonAdi) = 1 Then
                IstasyonAdi = "0000" & IstasyonAdi
            End If
            If Len(IstasyonAdi) = 2 Then
                IstasyonAdi = "000" & IstasyonAdi
            End If
            If Len(IstasyonAdi) = 3 Then
                IstasyonAdi = "00" & IstasyonAdi
            End If
            If Len(IstasyonAdi) = 4 Then
                IstasyonAdi = "0" & IstasyonAdi
            End If
            If Len(HexVeri(100)) = 1 Then HexVeri(100) = "0" & HexVeri(100)
            Dim hafizadhex As String = HexVeri(101) & HexVeri(100)
            Dim Sayfa As Integer
            ' Byte 102 selects a 32768-byte memory page from the odd codes A1 through AF. Any
            ' other code leaves Sayfa at its default of 0.
            If HexVeri(102) = "A1" Then Sayfa = 0
            If HexVeri(102) = "A3" Then Sayfa = 1
            If HexVeri(102) = "A5" Then Sayfa = 2
            If HexVeri(102) = "A5" Then Sayfa = 2
            If HexVeri(102) = "A7" Then Sayfa = 3
            If HexVeri(102) = "A9" Then Sayfa = 4
            If HexVeri(102) = "AB" Then Sayfa = 5
            If HexVeri(102) = "AD" Then Sayfa = 6
            If HexVeri(102) = "AF" Then Sayfa = 7

            ' With byte 102 = "A3" and an address of "1000" (4096), the memory position is 1 *
            ' 32768 + 4096 = 36864.
            Sayfa = Val(Sayfa) * 32768
            HafizaDur = Convert.ToInt32(hafizadhex, 16)
            HafizaDur = Val(HafizaDur) + Val(Sayfa)
            HafizaDSet(HafizaDur)

            ' Reads back the number just shown and appends the unit, so the box ends up as "36864
            ' Byte". HafizaDurumSet still receives the bare integer.
            HafizaDSet(HafizaD.Text & " Byte")
            HafizaDurumSet(HafizaDur)
            VerimaxSet(272000)

            If Len(HexVeri(95)) = 1 Then HexVeri(95) = "0" & HexVeri(95)
            If Len(HexVeri(96)) = 1 Then HexVeri(96) = "0" & HexVeri(96)
            If Len(HexVeri(94)) = 1 Then HexVeri(94) = "0" & HexVeri(94)
            If Len(HexVeri(98)) = 1 Then HexVeri(98) = "0" & HexVeri(98)
            If Len(HexVeri(99)) = 1 Then HexVeri(99) = "0" & HexVeri(99)
            Dim TarihSon As String = HexVeri(96) & "/" & HexVeri(95) & "/" & HexVeri(94) & "  " & HexVeri(98) & ":" & HexVeri(99)
            ' An FF in the day, month, year or hour byte disables reading and warns the user.
            ' Decoding still continues, and the FF date is shown anyway.
            If HexVeri(96) = "FF" Or HexVeri(95) = "FF" Or HexVeri(94) = "FF" Or HexVeri(98) = "FF" Then
                VeriOkuEnabSet(False)
                MsgBox("#HATA09#  Limnigrafdan Düzgün Bilgi Gelmedi", MsgBoxStyle.Information)

            End If
            SonTarihSet(TarihSon)

            ' Only the first hex digit of byte 138 is tested, so any value B0 through BF shows the
            ' RS485 link as open.
            If Mid(HexVeri(138), 1, 1) = "B" Then RS485Set("Açık") Else RS485Set("Kapalı")

            If Len(HexVeri(9)) = 1 Then HexVeri(9) = "0" & HexVeri(9)
            Dim Bekle As String = HexVeri(10) & HexVeri(9)
            BeklemeSuresi = Convert.ToInt32(Bekle, 16)


            If Len(HexVeri(13)) = 1 Then HexVeri(13) = "0" & HexVeri(13)
            If Len(HexVeri(12)) = 1 Then HexVeri(12) = "0" & HexVeri(12)
            If Len(HexVeri(11)) = 1 Then HexVeri(11) = "0" & HexVeri(11)
            If Len(HexVeri(15)) = 1 Then HexVeri(15) = "0" & HexVeri(15)
            If Len(HexVeri(16)) = 1 Then HexVeri(16) = "0" & HexVeri(16)
            Dim Tarih As String = HexVeri(13) & "/" & HexVeri(12) & "/" & HexVeri(11) & "  " & HexVeri(15) & ":" & HexVeri(16)
            ' Characters 7–8 of "dd/mm/yy  hh:mm" are the year field taken from byte 11, so
            ' "05/03/07  10:30" yields "07".
            Kurulumyil = Mid(Tarih, 7, 2)
            ' GunSayisi must hold the installation date before gunhesapla runs.
            GunSayisi = Tarih
            gunhesapla()
            KurTarSet(Tarih)
            KurTarih = Tarih



            If Len(HexVeri(22)) = 1 Then HexVeri(22) = "0" & HexVeri(22)
            Dim Esel As String = HexVeri(23) & HexVeri(22)
            ' Esel is a String, so after this line it holds the decimal text of the 16-bit
            ' reading, for example "65535".
            Esel = Convert.ToInt32(Esel, 16)
            EselSet(Esel)
            OrtUrtSet(DecVeri(24))
            AralikSet(DecVeri(25))
            BolenSet(DecVeri(33))
            ' Clears the last-read date and disables the reset button. The instant level defaults
            ' to "Reset Edilmiş" and is replaced only when eksicek is set.
            LimTarSet("  ")
            ResButon1Set(False)
            AnlikSevSet("Reset Edilmiş")
            ' When negatives are allowed, only five-digit readings starting with 65 (65000–65535)
            ' are treated as negative, as 65536 minus the value. 65535 therefore shows as "-1".
            ' All other readings are shown unchanged.
            If eksicek Then
                If Len(Esel) = 5 Then
                    If Mid(Esel, 1, 2) = 65 Then
                        AnlikSevSet(Val(65536) - Val(Esel))
                        AnlikSevSet("-" & AnlikSev.Text)
                    Else
                        AnlikSevSet(Esel)
                    End If
                Else
                    AnlikSevSet(Esel)
                End If

            End If


            ' Byte 27 carries the alarm flags. Only the listed values tick the three checkboxes.
            ' Any other value leaves them cleared.
            UstCheckSet(False) : AltCheckSet(False) : HizliCheckSet(False)
            ' In the listed codes the low digit is always 4, and the high nibble carries the
            ' flags: 0x80 ticks Ust, 0x40 ticks Alt and 0x20 ticks Hizli, with 0x10 set in every
            ' listed code. For example, D4 ticks Ust and Alt, and 34 ticks only Hizli.
            If HexVeri(27) = "D4" Then
                UstCheckSet(True)
                AltCheckSet(True)
                HizliCheckSet(False)

            End If
            If HexVeri(27) = "94" Then
                UstCheckSet(True)
                AltCheckSet(False)
                HizliCheckSet(False)
            End If
            If HexVeri(27) = "54" Then
                UstCheckSet(False)
                AltCheckSet(True)
                HizliCheckSet(False)
            End If
            If HexVeri(27) = "34" Then
                UstCheckSet(False)
                AltCheckSet(False)
                HizliCheckSet(True)
            End If
            If HexVeri(27) = "F4" Then
                UstCheckSet(True)
                AltCheckSet(True)
                HizliCheckSet(True)
            End If
            If HexVeri(27) = "74" Then
                UstCheckSet(False)
                AltCheckSet(True)
                HizliCheckSet(True)
            End If
            If HexVeri(27) = "B4" Then
                UstCheckSet(True)
                AltCheckSet(False)
                HizliCheckSet(True)
            End If

            ' The upper, lower and fast alarm thresholds are each little-endian pairs: bytes
            ' 32/31, 30/29 and 8/7.
            If Len(HexVeri(31)) = 1 Then HexVeri(31) = "0" & HexVeri(31)
            Dim Ust As String = HexVeri(32) & HexVeri(31)
            Ust = Convert.ToInt32(Ust, 16)
            UstAlarmSet(Ust)

            If Len(HexVeri(29)) = 1 Then HexVeri(29) = "0" & HexVeri(29)
            Dim Alt As String = HexVeri(30) & HexVeri(29)
            Alt = Convert.ToInt32(Alt, 16)
            AltAlarmSet(Alt)

            If Len(HexVeri(7)) = 1 Then HexVeri(7) = "0" & HexVeri(7)
            Dim Hızlı As String = HexVeri(8) & HexVeri(7)
            Hızlı = Convert.ToInt32(Hızlı, 16)
            HizAlarmSet(Hızlı)

            Dim Tarih1 As String
            ' The five data dates use six-byte groups starting at bytes 64, 70, 76, 82 and 88.
            ' Within each group, offsets 0, 1 and 2 are year, month and day, and offsets 4 and 5
            ' are hour and minute. Offset 3 is skipped.
            If Len(HexVeri(66)) = 1 Then HexVeri(66) = "0" & HexVeri(66)
            If Len(HexVeri(65)) = 1 Then HexVeri(65) = "0" & HexVeri(65)
            If Len(HexVeri(64)) = 1 Then HexVeri(64) = "0" & HexVeri(64)
            If Len(HexVeri(68)) = 1 Then HexVeri(68) = "0" & HexVeri(68)
            If Len(HexVeri(69)) = 1 Then HexVeri(69) = "0" & HexVeri(69)
            Tarih1 = HexVeri(66) & "/" & HexVeri(65) & "/" & HexVeri(64) & "  " & HexVeri(68) & ":" & HexVeri(69)
            ' A day byte of FF shows that slot as empty instead of printing "FF/…".
            If Mid(Tarih1, 1, 2) = "FF" Then VerTar1Set("") Else VerTar1Set(Tarih1)

            If Len(HexVeri(72)) = 1 Then HexVeri(72) = "0" & HexVeri(72)
            If Len(HexVeri(71)) = 1 Then HexVeri(71) = "0" & HexVeri(71)
            If Len(HexVeri(70)) = 1 Then HexVeri(70) = "0" & HexVeri(70)
            If Len(HexVeri(74)) = 1 Then HexVeri(74) = "0" & HexVeri(74)
            If Len(HexVeri(75)) = 1 Then HexVeri(75) = "0" & HexVeri(75)
            Dim Tarih2 As String = HexVeri(72) & "/" & HexVeri(71) & "/" & HexVeri(70) & "  " & HexVeri(74) & ":" & HexVeri(75)
            If Mid(Tarih2, 1, 2) = "FF" Then VerTar2Set("") Else VerTar2Set(Tarih2)

            If Len(HexVeri(78)) = 1 Then HexVeri(78) = "0" & HexVeri(78)
            If Len(HexVeri(77)) = 1 Then HexVeri(77) = "0" & HexVeri(77)
            If Len(HexVeri(76)) = 1 Then HexVeri(76) = "0" & HexVeri(76)
            If Len(HexVeri(80)) = 1 Then HexVeri(80) = "0" & HexVeri(80)
            If Len(HexVeri(81)) = 1 Then HexVeri(81) = "0" & HexVeri(81)
            Dim Tarih3 As String = HexVeri(78) & "/" & HexVeri(77) & "/" & HexVeri(76) & "  " & HexVeri(80) & ":" & HexVeri(81)
            If Mid(Tarih3, 1, 2) = "FF" Then VerTar3Set("") Else VerTar3Set(Tarih3)

            If Len(HexVeri(84)) = 1 Then HexVeri(84) = "0" & HexVeri(84)
            If Len(HexVeri(83)) = 1 Then HexVeri(83) = "0" & HexVeri(83)
            If Len(HexVeri(82)) = 1 Then HexVeri(82) = "0" & HexVeri(82)
            If Len(HexVeri(86)) = 1 Then HexVeri(86) = "0" & HexVeri(86)
            If Len(HexVeri(87)) = 1 Then HexVeri(87) = "0" & HexVeri(87)
            Dim Tarih4 As String = HexVeri(84) & "/" & HexVeri(83) & "/" & HexVeri(82) & "  " & HexVeri(86) & ":" & HexVeri(87)
            If Mid(Tarih4, 1, 2) = "FF" Then VerTar4Set("") Else VerTar4Set(Tarih4)

            If Len(HexVeri(90)) = 1 Then HexVeri(90) = "0" & HexVeri(90)
            If Len(HexVeri(89)) = 1 Then HexVeri(89) = "0" & HexVeri(89)
            If Len(HexVeri(88)) = 1 Then HexVeri(88) = "0" & HexVeri(88)

            If Len(HexVeri(92)) = 1 Then HexVeri(92) = "0" & HexVeri(92)
            If Len(HexVeri(93)) = 1 Then HexVeri(93) = "0" & HexVeri(93)
            Dim Tarih5 As String = HexVeri(90) & "/" & HexVeri(89) & "/" & HexVeri(88) & "  " & HexVeri(92) & ":" & HexVeri(93)
            If Mid(Tarih5, 1, 2) = "FF" Then VerTar5Set("") Else VerTar5Set(Tarih5)

            ' The five ring dates use the same six-byte layout, starting at bytes 34, 40, 46, 52
            ' and 58, with the same FF-means-empty rule.
            If Len(HexVeri(36)) = 1 Then HexVeri(36) = "0" & HexVeri(36)
            If Len(HexVeri(34)) = 1 Then HexVeri(34) = "0" & HexVeri(34)
            If Len(HexVeri(35)) = 1 Then HexVeri(35) = "0" & HexVeri(35)
            If Len(HexVeri(38)) = 1 Then HexVeri(38) = "0" & HexVeri(38)
            If Len(HexVeri(39)) = 1 Then HexVeri(39) = "0" & HexVeri(39)
            Dim Tarih6 As String = HexVeri(36) & "/" & HexVeri(35) & "/" & HexVeri(34) & "  " & HexVeri(38) & ":" & HexVeri(39)
            If Mid(Tarih6, 1, 2) = "FF" Then Ring1Set("") Else Ring1Set(Tarih6)

            If Len(HexVeri(41)) = 1 Then HexVeri(41) = "0" & HexVeri(41)
            If Len(HexVeri(42)) = 1 Then HexVeri(42) = "0" & HexVeri(42)
            If Len(HexVeri(40)) = 1 Then HexVeri(40) = "0" & HexVeri(40)
            If Len(HexVeri(44)) = 1 Then HexVeri(44) = "0" & HexVeri(44)
            If Len(HexVeri(45)) = 1 Then HexVeri(45) = "0" & HexVeri(45)
            Dim Tarih7 As String = HexVeri(42) & "/" & HexVeri(41) & "/" & HexVeri(40) & "  " & HexVeri(44) & ":" & HexVeri(45)
            If Mid(Tarih7, 1, 2) = "FF" Then Ring2Set("") Else Ring2Set(Tarih7)

            If Len(HexVeri(48)) = 1 Then HexVeri(48) = "0" & HexVeri(48)
            If Len(HexVeri(47)) = 1 Then HexVeri(47) = "0" & HexVeri(47)
            If Len(HexVeri(46)) = 1 Then HexVeri(46) = "0" & HexVeri(46)
            If Len(HexVeri(50)) = 1 Then HexVeri(50) = "0" & HexVeri(50)
            If Len(HexVeri(51)) = 1 Then HexVeri(51) = "0" & HexVeri(51)
            Dim Tarih8 As String = HexVeri(48) & "/" & HexVeri(47) & "/" & HexVeri(46) & "  " & HexVeri(50) & ":" & HexVeri(51)
            If Mid(Tarih8, 1, 2) = "FF" Then Ring3Set("") Else Ring3Set(Tarih8)

            If Len(HexVeri(54)) = 1 Then HexVeri(54) = "0" & HexVeri(54)
            If Len(HexVeri(53)) = 1 Then HexVeri(53) = "0" & HexVeri(53)
            If Len(HexVeri(52)) = 1 Then HexVeri(52) = "0" & HexVeri(52)
            If Len(HexVeri(56)) = 1 Then HexVeri(56) = "0" & HexVeri(56)
            If Len(HexVeri(57)) = 1 Then HexVeri(57) = "0" & HexVeri(57)
            Dim Tarih9 As String = HexVeri(54) & "/" & HexVeri(53) & "/" & HexVeri(52) & "  " & HexVeri(56) & ":" & HexVeri(57)
            If Mid(Tarih9, 1, 2) = "FF" Then Ring4Set("") Else Ring4Set(Tarih9)

            If Len(HexVeri(60)) = 1 Then HexVeri(60) = "0" & HexVeri(60)
            If Len(HexVeri(59)) = 1 Then HexVeri(59) = "0" & HexVeri(59)
            If Len(HexVeri(58)) = 1 Then HexVeri(58) = "0" & HexVeri(58)
            If Len(HexVeri(62)) = 1 Then HexVeri(62) = "0" & HexVeri(62)
            If Len(HexVeri(63)) = 1 Then HexVeri(63) = "0" & HexVeri(63)
            Dim Tarih10 As String = HexVeri(60) & "/" & HexVeri(59) & "/" & HexVeri(58) & "  " & HexVeri(62) & ":" & HexVeri(63)
            If Mid(Tarih10, 1, 2) = "FF" Then Ring5Set("") Else Ring5Set(Tarih10)



            If Len(HexVeri(165)) = 1 Then HexVeri(165) = "0" & HexVeri(165)
            Dim SeriNo As String = HexVeri(166) & HexVeri(165)
            ' The serial number is the little-endian pair 166/165, converted to decimal text.
            SeriNo = Convert.ToInt32(SeriNo, 16)
            ' Byte 167 is compared in decimal. 17 or 11 means the optical type and 33 means the
            ' pressure type. Any other value leaves the serial number box untouched. The report
            ' names the type from CihazType.
            CihazType = "Optik"
            ' DecVeri holds decimal text, so byte 167 is compared as the strings "17", "11" and
            ' "33", not as hex values.
            If DecVeri(167) = "17" Or DecVeri(167) = "11" Then SeriNoSet(SeriNo & "   Optik Kodlu Limnigraf")
            If DecVeri(167) = "33" Then CihazType = "Basinc" : SeriNoSet(SeriNo & "   Basınc Sensörlü Limnigraf")

        Catch ex As Exception
            ' Any failure, such as a byte that is not valid hex or a missing array entry, lands
            ' here. Fields already set before the failure keep their new values, reading is
            ' re-enabled and the user is told the data was incomplete.
            AktarDurdurVisSet(False)
            VeriOkuEnabSet(True)
            MsgBox("#HATA02#  Limnigrafdan Bilgi Eksik Geldi", MsgBoxStyle.Information)
        End Try

    End Sub

End Class
