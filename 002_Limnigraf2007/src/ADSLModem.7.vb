' Turns one settings record, held as hex text in HexVeri and as decimal values in DecVeri, into
' the values shown on this form. ResetSetupOku reads fixed byte positions. Single bytes go
' straight to a setter. Two-byte numbers are joined high byte first and parsed as base 16.
' Timestamps are joined from five hex bytes and kept as text. Single-digit hex entries are
' zero-padded in place, so any later reader of HexVeri sees the padded strings; any exception
' stops decoding at that point and shows one error message.
Imports System.IO.Ports
Imports System
Imports System.IO.File
Partial Public Class ADSLModem
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Reads indices from 5 up to 165 of HexVeri and DecVeri, so both must already hold a full
    ''' record. An index past the end raises an exception, which the Catch below turns into the
    ''' #HATA02# message, and fields set before the failure keep their new values.
    ''' </summary>
    Public Sub ResetSetupOku()
        Dim birlesikhafizagerekli As String
        Dim Sayfa As Integer
        Try
            BolgeSet(DecVeri(16))
            HavzaSet(DecVeri(17))
            ' The basin text is read back from the Havza control after HavzaSet and left-padded
            ' with zeros to three characters, so 7 becomes 007. Text of three or more characters
            ' is left unchanged.
            HavzaAdi = Havza.Text
            If Len(HavzaAdi) = 1 Then
                HavzaAdi = "00" & HavzaAdi
            End If
            If Len(HavzaAdi) = 2 Then
                HavzaAdi = "0" & HavzaAdi
            End If
            ' The low byte is padded before joining so the 16-bit value comes out right: high 1
            ' and low A give 10A (266), while unpadded they would give 1A (26). The high byte
            ' needs no padding, because a leading zero there does not change the value.
            If Len(HexVeri(18)) = 1 Then
                HexVeri(18) = "0" & HexVeri(18)
            End If
            birlesikhafizagerekli = HexVeri(19) & HexVeri(18)
            IstasyonSet(Convert.ToInt32(birlesikhafizagerekli, 16))
            ' The station text is padded to five characters the same way, so 42 becomes 00042.
            IstasyonAdi = Istasyom.Text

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

            If Len(HexVeri(98)) = 1 Then
                HexVeri(98) = "0" & HexVeri(98)
            End If

            ' Bytes 99 and 98 form the 16-bit address within a bank; byte 100 then selects the
            ' bank.
            birlesikhafizagerekli = HexVeri(99) & HexVeri(98)
            ' Byte 100 values A1, A3 … AF map to banks 0 to 7. Any other value leaves Sayfa
            ' at 0, because it is a local that starts at 0 on each call.
            If HexVeri(100) = "A1" Then
                Sayfa = 0
            End If
            If HexVeri(100) = "A3" Then
                Sayfa = 1
            End If
            If HexVeri(100) = "A5" Then
                Sayfa = 2
            End If
            If HexVeri(100) = "A7" Then
                Sayfa = 3
            End If
            If HexVeri(100) = "A9" Then
                Sayfa = 4
            End If
            If HexVeri(100) = "AB" Then
                Sayfa = 5
            End If
            If HexVeri(100) = "AD" Then
                Sayfa = 6
            End If
            If HexVeri(100) = "AF" Then
                Sayfa = 7
            End If
            ' Each bank spans 32768 bytes, so the bank number becomes a byte offset: bank 3 gives
            ' 98304.
            Sayfa = Val(Sayfa) * 32768

            ' Example: bytes 99/98 = 12/34 give 0x1234 = 4660, and byte 100 = A3 adds 32768, for
            ' 37428 in total.
            HafizaDur = Convert.ToInt32(birlesikhafizagerekli, 16)
            HafizaDur = Val(HafizaDur) + Val(Sayfa)
            HafizaDSet(HafizaDur)
            ' This second call overwrites the field with the field's own current text plus the
            ' unit. It therefore depends on the call just before it having stored the number.
            HafizaDSet(HafizaD.Text & " Byte")
            HafizaDurumSet(HafizaDur)
            If Len(HexVeri(93)) = 1 Then
                HexVeri(93) = "0" & HexVeri(93)
            End If

            If Len(HexVeri(94)) = 1 Then
                HexVeri(94) = "0" & HexVeri(94)
            End If
            If Len(HexVeri(92)) = 1 Then
                HexVeri(92) = "0" & HexVeri(92)
            End If
            If Len(HexVeri(96)) = 1 Then
                HexVeri(96) = "0" & HexVeri(96)
            End If
            If Len(HexVeri(97)) = 1 Then
                HexVeri(97) = "0" & HexVeri(97)
            End If

            ' The last-record timestamp is joined from bytes 94/93/92 and 96:97. The hex text is
            ' used directly rather than converted, so a byte 1A would show as 1A.
            birlesikhafizagerekli = HexVeri(94) & "/" & HexVeri(93) & "/" & HexVeri(92) & "  " & HexVeri(96) & ":" & HexVeri(97)

            ' An FF in bytes 92, 93, 94 or 96 disables reading and warns the user. Decoding still
            ' continues, and the FF text is still shown as the timestamp below.
            If HexVeri(96) = "FF" Or HexVeri(93) = "FF" Or HexVeri(94) = "FF" Or HexVeri(92) = "FF" Then
                VeriOkuEnabSet(False)
                MsgBox("#HATA09#  Limnigrafdan Düzgün Bilgi Gelmedi", MsgBoxStyle.Information, Nothing)
            End If

            SonTarihSet(birlesikhafizagerekli)
            ' RS485 shows as on only when byte 136 starts with B. Any other first character shows
            ' it as off.
            If Mid(HexVeri(136), 1, 1) = "B" Then
                RS485Set("Açık")
            Else
                RS485Set("Kapalı")
            End If
            If Len(HexVeri(20)) = 1 Then
                HexVeri(20) = "0" & HexVeri(20)
            End If
            birlesikhafizagerekli = HexVeri(21) & HexVeri(20)
            ' EselDeger holds the unsigned 16-bit value of bytes 21/20 as decimal text, in the
            ' range 0 to 65535.
            Dim EselDeger As String = Convert.ToInt32(birlesikhafizagerekli, 16)
            EselSet(EselDeger)
            ' These three values come from DecVeri unchanged.
            OrtUrtSet(DecVeri(22))
            AralikSet(DecVeri(23))
            BolenSet(DecVeri(31))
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
            ' Another timestamp, from bytes 11/10/9 and 13:14 (byte 12 is not read), goes to
            ' KurTar, and LimTar is blanked.
            birlesikhafizagerekli = HexVeri(11) & "/" & HexVeri(10) & "/" & HexVeri(9) & "  " & HexVeri(13) & ":" & HexVeri(14)
            KurTarSet(birlesikhafizagerekli)
            LimTarSet("  ")
            ResButon1Set(False)
            ' This text stays on screen unless eksicek is set, in which case it is replaced by the
            ' reading from EselDeger.
            AnlikSevSet("Reset Edilmiş")
            If eksicek Then
                ' Five-digit values starting with 65 are shown as negative. For example, FFFE
                ' gives 65534, and 65536 - 65534 = 2 is shown as -2. Any other value, including
                ' 64999, is shown unchanged.
                If Len(EselDeger) = 5 Then
                    If Mid(EselDeger, 1, 2) = 65 Then
                        AnlikSevSet(Val(65536) - Val(EselDeger)) : AnlikSevSet("-" & AnlikSev.Text)
                    Else
                        AnlikSevSet(EselDeger)
                    End If
                Else
                    AnlikSevSet(EselDeger)
                End If
            End If

            ' Byte 25 holds the upper, lower and fast-change alarm flags. A value not listed here
            ' leaves all three checks cleared.
            UstCheckSet(False) : AltCheckSet(False) : HizliCheckSet(False)
            If HexVeri(25) = "D4" Then
                UstCheckSet(True) : AltCheckSet(True) : HizliCheckSet(False)
            End If
            If HexVeri(25) = "94" Then
                UstCheckSet(True) : AltCheckSet(False) : HizliCheckSet(False)
            End If
            If HexVeri(25) = "54" Then
                UstCheckSet(False) : AltCheckSet(True) : HizliCheckSet(False)
            End If
            If HexVeri(25) = "34" Then
                UstCheckSet(False) : AltCheckSet(False) : HizliCheckSet(True)
            End If
            If HexVeri(25) = "F4" Then
                UstCheckSet(True) : AltCheckSet(True) : HizliCheckSet(True)
            End If
            If HexVeri(25) = "74" Then
                UstCheckSet(False) : AltCheckSet(True) : HizliCheckSet(True)
            End If
            If HexVeri(25) = "B4" Then
                UstCheckSet(True) : AltCheckSet(False) : HizliCheckSet(True)
            End If
            ' The upper alarm threshold comes from bytes 30/29, the lower from bytes 28/27 and the
            ' rate alarm from bytes 6/5. Each is joined high byte first and parsed from hex into a
            ' decimal string.
            If Len(HexVeri(29)) = 1 Then
                HexVeri(29) = "0" & HexVeri(29)
            End If
            birlesikhafizagerekli = HexVeri(30) & HexVeri(29)
            birlesikhafizagerekli = Convert.ToInt32(birlesikhafizagerekli, 16)
            UstAlarmSet(birlesikhafizagerekli)
            If Len(HexVeri(27)) = 1 Then
                HexVeri(27) = "0" & HexVeri(27)
            End If
            birlesikhafizagerekli = HexVeri(28) & HexVeri(27)
            birlesikhafizagerekli = Convert.ToInt32(birlesikhafizagerekli, 16)
            AltAlarmSet(birlesikhafizagerekli)
            If Len(HexVeri(5)) = 1 Then
                HexVeri(5) = "0" & HexVeri(5)
            End If
            birlesikhafizagerekli = HexVeri(6) & HexVeri(5)
            birlesikhafizagerekli = Convert.ToInt32(birlesikhafizagerekli, 16)
            HizAlarmSet(birlesikhafizagerekli)


            ' Bytes 62 to 91 hold five timestamps of six bytes each. In each group the third,
            ' second and first bytes give the date part, the fifth and sixth the time, and the
            ' fourth byte is not read.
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
            birlesikhafizagerekli = HexVeri(64) & "/" & HexVeri(63) & "/" & HexVeri(62) & "  " & HexVeri(66) & ":" & HexVeri(67)
            ' Only the first field is checked. If it is FF the timestamp is treated as unset and
            ' shown blank, even when the later bytes hold data.
            If Mid(birlesikhafizagerekli, 1, 2) = "FF" Then
                VerTar1Set("")
            Else
                VerTar1Set(birlesikhafizagerekli)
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
            ' The second group covers bytes 68 to 73, with byte 71 not read.
            birlesikhafizagerekli = HexVeri(70) & "/" & HexVeri(69) & "/" & HexVeri(68) & "  " & HexVeri(72) & ":" & HexVeri(73)
            If Mid(birlesikhafizagerekli, 1, 2) = "FF" Then
                VerTar2Set("")
            Else
                VerTar2Set(birlesikhafizagerekli)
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
            ' The third group covers bytes 74 to 79, with byte 77 not read.
            birlesikhafizagerekli = HexVeri(76) & "/" & HexVeri(75) & "/" & HexVeri(74) & "  " & HexVeri(78) & ":" & HexVeri(79)
            If Mid(birlesikhafizagerekli, 1, 2) = "FF" Then
                VerTar3Set("")
            Else
                VerTar3Set(birlesikhafizagerekli)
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
            ' The fourth group covers bytes 80 to 85, with byte 83 not read.
            birlesikhafizagerekli = HexVeri(82) & "/" & HexVeri(81) & "/" & HexVeri(80) & "  " & HexVeri(84) & ":" & HexVeri(85)
            If Mid(birlesikhafizagerekli, 1, 2) = "FF" Then
                VerTar4Set("")
            Else
                VerTar4Set(birlesikhafizagerekli)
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
            ' The fifth group covers bytes 86 to 91, with byte 89 not read.
            birlesikhafizagerekli = HexVeri(88) & "/" & HexVeri(87) & "/" & HexVeri(86) & "  " & HexVeri(90) & ":" & HexVeri(91)
            If Mid(birlesikhafizagerekli, 1, 2) = "FF" Then
                VerTar5Set("")
            Else
                VerTar5Set(birlesikhafizagerekli)
            End If


            'Ring1,2,3,4,5 Set Ediliyor Burada
            If Len(HexVeri(34)) = 1 Then
                HexVeri(34) = "0" & HexVeri(34)
            End If
            If Len(HexVeri(32)) = 1 Then
                HexVeri(32) = "0" & HexVeri(32)
            End If
            If Len(HexVeri(33)) = 1 Then
                HexVeri(33) = "0" & HexVeri(33)
            End If
            If Len(HexVeri(36)) = 1 Then
                HexVeri(36) = "0" & HexVeri(36)
            End If
            If Len(HexVeri(37)) = 1 Then
                HexVeri(37) = "0" & HexVeri(37)
            End If

            ' The five ring times use the same six-byte layout, from bytes 32 to 61. Ring1 takes
            ' 34/33/32 and 36:37, skipping byte 35, and each later ring starts six bytes further
            ' on.
            birlesikhafizagerekli = HexVeri(34) & "/" & HexVeri(33) & "/" & HexVeri(32) & "  " & HexVeri(36) & ":" & HexVeri(37)
            If Mid(birlesikhafizagerekli, 1, 2) = "FF" Then
                Ring1Set("")
            Else
                Ring1Set(birlesikhafizagerekli)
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
            ' The second ring covers bytes 38 to 43, with byte 41 not read.
            birlesikhafizagerekli = HexVeri(40) & "/" & HexVeri(39) & "/" & HexVeri(38) & "  " & HexVeri(42) & ":" & HexVeri(43)
            If Mid(birlesikhafizagerekli, 1, 2) = "FF" Then
                Ring2Set("")
            Else
                Ring2Set(birlesikhafizagerekli)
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
            ' The third ring covers bytes 44 to 49, with byte 47 not read.
            birlesikhafizagerekli = HexVeri(46) & "/" & HexVeri(45) & "/" & HexVeri(44) & "  " & HexVeri(48) & ":" & HexVeri(49)
            If Mid(birlesikhafizagerekli, 1, 2) = "FF" Then
                Ring3Set("")
            Else
                Ring3Set(birlesikhafizagerekli)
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
            ' The fourth ring covers bytes 50 to 55, with byte 53 not read.
            birlesikhafizagerekli = HexVeri(52) & "/" & HexVeri(51) & "/" & HexVeri(50) & "  " & HexVeri(54) & ":" & HexVeri(55)
            If Mid(birlesikhafizagerekli, 1, 2) = "FF" Then
                Ring4Set("")
            Else
                Ring4Set(birlesikhafizagerekli)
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
            ' The fifth ring covers bytes 56 to 61, with byte 59 not read.
            birlesikhafizagerekli = HexVeri(58) & "/" & HexVeri(57) & "/" & HexVeri(56) & "  " & HexVeri(60) & ":" & HexVeri(61)
            If Mid(birlesikhafizagerekli, 1, 2) = "FF" Then
                Ring5Set("")
            Else
                Ring5Set(birlesikhafizagerekli)
            End If



            ' The serial number is the 16-bit value of bytes 164/163, kept as decimal text.
            If Len(HexVeri(163)) = 1 Then
                HexVeri(163) = "0" & HexVeri(163)
            End If
            birlesikhafizagerekli = HexVeri(164) & HexVeri(163)
            birlesikhafizagerekli = Convert.ToInt32(birlesikhafizagerekli, 16)

            ' Decimal byte 165 selects the label added to the serial number: 17 or 11 for one
            ' type, 33 for the other. Any other value leaves the serial field as it was before
            ' this call.
            If DecVeri(165) = "17" Or DecVeri(165) = "11" Then
                SeriNoSet(birlesikhafizagerekli & "   Optik Kodlu Limnigraf")
            End If
            If DecVeri(165) = "33" Then
                SeriNoSet(birlesikhafizagerekli & "   Basınc Sensörlü Limnigraf")
            End If

        Catch ex As Exception
            ' Catches every failure in the block, such as a non-hex string in Convert.ToInt32 or
            ' an index out of range, and shows the same #HATA02# message for all of them.
            MsgBox("#HATA02#  Limnigrafdan Bilgi Eksik Geldi", MsgBoxStyle.Information, Nothing)
        End Try


    End Sub

End Class
