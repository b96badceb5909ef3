' Fills the form's setup fields from one block read back from the limnigraph, held in two parallel
' per-byte arrays: HexVeri with each byte as a hex string and DecVeri with the same byte in
' decimal. Sixteen-bit values are stored low byte first, so each is built by padding the low byte
' to two digits, putting the high byte in front and parsing the result as hex. Stored dates are
' five bytes joined as "a/b/c  d:e", highest date index first, and most of them are shown blank
' when their leading byte is FF. The method also sets class-level state (HavzaAdi, IstasyonAdi,
' HafizaDur, CihazType), and any exception while decoding stops the ReadTime, Timeout and DataTime
' timers and shows a missing-data message.
Imports Microsoft.Win32.Registry
Imports System.Net.Mail
Imports System
Imports System.io.Ports

Partial Public Class AnaSayfa1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Timeout is stopped before any decoding and is not re-enabled here, whether decoding succeeds
    ''' or fails.
    ''' </summary>
    Public Sub ResetSetupOku()
        Timeout.Enabled = False
        Try
            Bolge.Text = DecVeri(16)
            Havza.Text = DecVeri(17)
            HavzaAdi = Havza.Text
            ' Pads to three digits, e.g. "7" becomes "007"; three or more digits are left as they
            ' are.
            If Len(HavzaAdi) = 1 Then HavzaAdi = "00" & HavzaAdi
            If Len(HavzaAdi) = 2 Then HavzaAdi = "0" & HavzaAdi

            ' Only the low byte needs padding because the high byte goes in front. For example,
            ' with HexVeri(19) "1" and HexVeri(18) "A", the result is "10A" = 266, whereas without
            ' padding it would be "1A" = 26.
            If Len(HexVeri(18)) = 1 Then HexVeri(18) = "0" & HexVeri(18)
            Dim iy As String = HexVeri(19) & HexVeri(18)
            Istasyom.Text = Convert.ToInt32(iy, 16)
            IstasyonAdi = Istasyom.Text
            ' Pads the station number to five digits, e.g. bytes "12"/"03" give 0x1203 = 4611 and
            ' then "04611".
            If Len(IstasyonAdi) = 1 Then IstasyonAdi = "0000" & IstasyonAdi
            If Len(IstasyonAdi) = 2 Then IstasyonAdi = "000" & IstasyonAdi
            If Len(IstasyonAdi) = 3 Then IstasyonAdi = "00" & IstasyonAdi
            If Len(IstasyonAdi) = 4 Then IstasyonAdi = "0" & IstasyonAdi
            Dim Sayfa As Integer

            If Len(HexVeri(98)) = 1 Then HexVeri(98) = "0" & HexVeri(98)
            Dim sefer As String = HexVeri(99) & HexVeri(98)
            ' The odd codes A1 to AF select pages 0 to 7. Any other value leaves Sayfa at 0, so
            ' only the 16-bit offset counts.
            If HexVeri(100) = "A1" Then Sayfa = 0
            If HexVeri(100) = "A3" Then Sayfa = 1
            If HexVeri(100) = "A5" Then Sayfa = 2
            If HexVeri(100) = "A7" Then Sayfa = 3
            If HexVeri(100) = "A9" Then Sayfa = 4
            If HexVeri(100) = "AB" Then Sayfa = 5
            If HexVeri(100) = "AD" Then Sayfa = 6
            If HexVeri(100) = "AF" Then Sayfa = 7
            ' Each page is 32768 bytes. For example, code A5 with bytes 99/98 = "12"/"34" gives 2
            ' × 32768 = 65536 plus 0x1234 = 4660, so HafizaDur = 70196.
            Sayfa = Val(Sayfa) * 32768
            ' HafizaDur is the 16-bit offset within the page plus the page base already held in
            ' Sayfa.
            HafizaDur = Convert.ToInt32(sefer, 16)
            HafizaDur = Val(HafizaDur) + Val(Sayfa)
            HDeger.Text = HafizaDur
            HDeger.Text = HDeger.Text & " Byte"
            HafizaDurum.Value = HafizaDur

            If Len(HexVeri(93)) = 1 Then HexVeri(93) = "0" & HexVeri(93)
            If Len(HexVeri(94)) = 1 Then HexVeri(94) = "0" & HexVeri(94)
            If Len(HexVeri(92)) = 1 Then HexVeri(92) = "0" & HexVeri(92)
            If Len(HexVeri(96)) = 1 Then HexVeri(96) = "0" & HexVeri(96)
            If Len(HexVeri(97)) = 1 Then HexVeri(97) = "0" & HexVeri(97)
            ' Uses bytes 92–94 for the date and 96–97 for the time; byte 95 is skipped. Unlike the
            ' records further down, this one is shown even when a byte is FF.
            Dim zm As String = HexVeri(94) + "/" + HexVeri(93) + "/" + HexVeri(92) + "  " + HexVeri(96) + ":" + HexVeri(97)

            If HexVeri(96) = "FF" Or HexVeri(93) = "FF" Or HexVeri(94) = "FF" Or HexVeri(92) = "FF" Then
            End If

            SonTarih.Text = zm
            ' Only the first hex digit of byte 136 is tested, so any value from B0 to BF counts as
            ' open.
            If Mid(HexVeri(136), 1, 1) = "B" Then RS485.Text = "Açık" Else RS485.Text = "Kapalı"

            If Len(HexVeri(20)) = 1 Then HexVeri(20) = "0" & HexVeri(20)
            ' Esel is an unsigned 16-bit value from bytes 21 (high) and 20 (low), shown in the
            ' range 0–65535.
            Dim Eselj As String = HexVeri(21) & HexVeri(20)
            Esel.Text = Convert.ToInt32(Eselj, 16)
            ' These three fields are single bytes shown in decimal as received.
            OrtUrt.Text = DecVeri(22)
            Aralik.Text = DecVeri(23)
            Bolen.Text = DecVeri(31)

            If Len(HexVeri(11)) = 1 Then HexVeri(11) = "0" & HexVeri(11)
            If Len(HexVeri(10)) = 1 Then HexVeri(10) = "0" & HexVeri(10)
            If Len(HexVeri(9)) = 1 Then HexVeri(9) = "0" & HexVeri(9)

            If Len(HexVeri(13)) = 1 Then HexVeri(13) = "0" & HexVeri(13)
            If Len(HexVeri(14)) = 1 Then HexVeri(14) = "0" & HexVeri(14)
            ' Same five-byte layout as zm, using bytes 9–11 for the date and 13–14 for the time;
            ' byte 12 is skipped.
            Dim zm1 As String = HexVeri(11) + "/" + HexVeri(10) + "/" + HexVeri(9) + "  " + HexVeri(13) + ":" + HexVeri(14)
            KurTar.Text = zm1
            ' After a reset the limit date is shown empty and the reset button cannot be pressed
            ' again.
            LimTar.Text = "  "
            ResButon.Enabled = False
            ' "Reset Edilmiş" stays as the instant-value text unless eksicek is set; then Esel's
            ' value is shown.
            AnlikSev.Text = "Reset Edilmiş"
            ' When eksicek is set, five-digit values beginning with "65" (65000–65535) are read as
            ' negative two's complement: FFFE = 65534 becomes 65536 − 65534, shown as "-2". Values
            ' from 32768 to 64999 stay positive.
            If eksicek = True Then
                If Len(Esel.Text) = 5 Then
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

            ' Only these seven exact strings are recognised. Any other value, including lowercase
            ' hex, leaves all three checkboxes cleared.
            AltAlarmCheck.Checked = False : UstAlarmcheck.Checked = False : HizliAlarmCheck.Checked = False
            ' With the low nibble fixed at 4, bit 7 (0x80) maps to the upper alarm, bit 6 (0x40)
            ' to the lower alarm and bit 5 (0x20) to the rate alarm, e.g. B4 = 1011 0100 sets
            ' upper and rate.
            If HexVeri(25) = "D4" Then AltAlarmCheck.Checked = True : UstAlarmcheck.Checked = True : HizliAlarmCheck.Checked = False
            If HexVeri(25) = "94" Then AltAlarmCheck.Checked = False : UstAlarmcheck.Checked = True : HizliAlarmCheck.Checked = False
            If HexVeri(25) = "54" Then AltAlarmCheck.Checked = True : UstAlarmcheck.Checked = False : HizliAlarmCheck.Checked = False
            If HexVeri(25) = "34" Then AltAlarmCheck.Checked = False : UstAlarmcheck.Checked = False : HizliAlarmCheck.Checked = True
            If HexVeri(25) = "F4" Then AltAlarmCheck.Checked = True : UstAlarmcheck.Checked = True : HizliAlarmCheck.Checked = True
            If HexVeri(25) = "74" Then AltAlarmCheck.Checked = True : UstAlarmcheck.Checked = False : HizliAlarmCheck.Checked = True
            If HexVeri(25) = "B4" Then AltAlarmCheck.Checked = False : UstAlarmcheck.Checked = True : HizliAlarmCheck.Checked = True

            If Len(HexVeri(29)) = 1 Then HexVeri(29) = "0" & HexVeri(29)
            ' The upper, lower and rate alarm limits are each unsigned 16-bit values, from byte
            ' pairs 30/29, 28/27 and 6/5 respectively.
            Dim UstAlarmj As String = HexVeri(30) & HexVeri(29)

            UstAlarmj = Convert.ToInt32(UstAlarmj, 16)
            UstAlarm.Text = UstAlarmj

            If Len(HexVeri(27)) = 1 Then HexVeri(27) = "0" & HexVeri(27)
            Dim AltAlarmj As String = HexVeri(28) & HexVeri(27)
            AltAlarmj = Convert.ToInt32(AltAlarmj, 16)
            AltAlarm.Text = AltAlarmj

            If Len(HexVeri(5)) = 1 Then HexVeri(5) = "0" & HexVeri(5)
            Dim HizAlarmj As String = HexVeri(6) & HexVeri(5)
            HizAlarmj = Convert.ToInt32(HizAlarmj, 16)
            HizAlarm.Text = HizAlarmj

            If Len(HexVeri(64)) = 1 Then HexVeri(64) = "0" & HexVeri(64)
            If Len(HexVeri(63)) = 1 Then HexVeri(63) = "0" & HexVeri(63)
            If Len(HexVeri(62)) = 1 Then HexVeri(62) = "0" & HexVeri(62)
            If Len(HexVeri(66)) = 1 Then HexVeri(66) = "0" & HexVeri(66)
            If Len(HexVeri(67)) = 1 Then HexVeri(67) = "0" & HexVeri(67)
            ' Five records follow, starting at bytes 62, 68, 74, 80 and 86, six bytes apart.
            ' Within each record, the byte at offset 3 is not shown.
            Dim sg As String = HexVeri(64) + "/" + HexVeri(63) + "/" + HexVeri(62) + "  " + HexVeri(66) + ":" + HexVeri(67)

            ' Only the first two characters are compared, which is the padded byte 64, so a record
            ' counts as empty when that single byte is FF, whatever the other bytes hold.
            If Mid(sg, 1, 2) = "FF" Then VerTar1.Text = "" Else VerTar1.Text = sg

            If Len(HexVeri(70)) = 1 Then HexVeri(70) = "0" & HexVeri(70)
            If Len(HexVeri(69)) = 1 Then HexVeri(69) = "0" & HexVeri(69)
            If Len(HexVeri(68)) = 1 Then HexVeri(68) = "0" & HexVeri(68)
            If Len(HexVeri(72)) = 1 Then HexVeri(72) = "0" & HexVeri(72)
            If Len(HexVeri(73)) = 1 Then HexVeri(73) = "0" & HexVeri(73)
            Dim sg1 As String = HexVeri(70) + "/" + HexVeri(69) + "/" + HexVeri(68) + "  " + HexVeri(72) + ":" + HexVeri(73)
            If Mid(sg1, 1, 2) = "FF" Then VerTar2.Text = "" Else VerTar2.Text = sg1

            If Len(HexVeri(76)) = 1 Then HexVeri(76) = "0" & HexVeri(76)
            If Len(HexVeri(75)) = 1 Then HexVeri(75) = "0" & HexVeri(75)
            If Len(HexVeri(74)) = 1 Then HexVeri(74) = "0" & HexVeri(74)
            If Len(HexVeri(78)) = 1 Then HexVeri(78) = "0" & HexVeri(78)
            If Len(HexVeri(79)) = 1 Then HexVeri(79) = "0" & HexVeri(79)
            Dim sg2 As String = HexVeri(76) + "/" + HexVeri(75) + "/" + HexVeri(74) + "  " + HexVeri(78) + ":" + HexVeri(79)
            If Mid(sg2, 1, 2) = "FF" Then VerTar3.Text = "" Else VerTar3.Text = sg2

            If Len(HexVeri(82)) = 1 Then HexVeri(82) = "0" & HexVeri(82)
            If Len(HexVeri(81)) = 1 Then HexVeri(81) = "0" & HexVeri(81)
            If Len(HexVeri(80)) = 1 Then HexVeri(80) = "0" & HexVeri(80)
            If Len(HexVeri(84)) = 1 Then HexVeri(84) = "0" & HexVeri(84)
            If Len(HexVeri(85)) = 1 Then HexVeri(85) = "0" & HexVeri(85)
            Dim sg3 As String = HexVeri(82) + "/" + HexVeri(81) + "/" + HexVeri(80) + "  " + HexVeri(84) + ":" + HexVeri(85)
            If Mid(sg3, 1, 2) = "FF" Then VerTar4.Text = "" Else VerTar4.Text = sg3


            If Len(HexVeri(88)) = 1 Then HexVeri(88) = "0" & HexVeri(88)
            If Len(HexVeri(87)) = 1 Then HexVeri(87) = "0" & HexVeri(87)
            If Len(HexVeri(86)) = 1 Then HexVeri(86) = "0" & HexVeri(86)
            If Len(HexVeri(90)) = 1 Then HexVeri(90) = "0" & HexVeri(90)
            If Len(HexVeri(91)) = 1 Then HexVeri(91) = "0" & HexVeri(91)
            Dim sg4 As String = HexVeri(88) + "/" + HexVeri(87) + "/" + HexVeri(86) + "  " + HexVeri(90) + ":" + HexVeri(91)
            If Mid(sg4, 1, 2) = "FF" Then VerTar5.Text = "" Else VerTar5.Text = sg4

            '--------Dairelerin zamanları---------------
            If Len(HexVeri(34)) = 1 Then HexVeri(34) = "0" & HexVeri(34)
            If Len(HexVeri(32)) = 1 Then HexVeri(32) = "0" & HexVeri(32)
            If Len(HexVeri(33)) = 1 Then HexVeri(33) = "0" & HexVeri(33)
            If Len(HexVeri(36)) = 1 Then HexVeri(36) = "0" & HexVeri(36)
            If Len(HexVeri(37)) = 1 Then HexVeri(37) = "0" & HexVeri(37)
            ' The five Ring records use the same six-byte layout as the VerTar records, starting
            ' at bytes 32, 38, 44, 50 and 56, and are blanked by the same FF test on their leading
            ' byte.
            Dim sg5 As String = HexVeri(34) + "/" + HexVeri(33) + "/" + HexVeri(32) + "  " + HexVeri(36) + ":" + HexVeri(37)
            If Mid(sg5, 1, 2) = "FF" Then Ring1.Text = "" Else Ring1.Text = sg5

            If Len(HexVeri(39)) = 1 Then HexVeri(39) = "0" & HexVeri(39)
            If Len(HexVeri(40)) = 1 Then HexVeri(40) = "0" & HexVeri(40)
            If Len(HexVeri(38)) = 1 Then HexVeri(38) = "0" & HexVeri(38)
            If Len(HexVeri(42)) = 1 Then HexVeri(42) = "0" & HexVeri(42)
            If Len(HexVeri(43)) = 1 Then HexVeri(43) = "0" & HexVeri(43)
            Dim sg6 As String = HexVeri(40) + "/" + HexVeri(39) + "/" + HexVeri(38) + "  " + HexVeri(42) + ":" + HexVeri(43)
            If Mid(sg6, 1, 2) = "FF" Then Ring2.Text = "" Else Ring2.Text = sg6

            If Len(HexVeri(46)) = 1 Then HexVeri(46) = "0" & HexVeri(46)
            If Len(HexVeri(45)) = 1 Then HexVeri(45) = "0" & HexVeri(45)
            If Len(HexVeri(44)) = 1 Then HexVeri(44) = "0" & HexVeri(44)
            If Len(HexVeri(48)) = 1 Then HexVeri(48) = "0" & HexVeri(48)
            If Len(HexVeri(49)) = 1 Then HexVeri(49) = "0" & HexVeri(49)
            Dim sg7 As String = HexVeri(46) + "/" + HexVeri(45) + "/" + HexVeri(44) + "  " + HexVeri(48) + ":" + HexVeri(49)
            If Mid(sg7, 1, 2) = "FF" Then Ring3.Text = "" Else Ring3.Text = sg7

            If Len(HexVeri(52)) = 1 Then HexVeri(52) = "0" & HexVeri(52)
            If Len(HexVeri(51)) = 1 Then HexVeri(51) = "0" & HexVeri(51)
            If Len(HexVeri(50)) = 1 Then HexVeri(50) = "0" & HexVeri(50)
            If Len(HexVeri(54)) = 1 Then HexVeri(54) = "0" & HexVeri(54)
            If Len(HexVeri(55)) = 1 Then HexVeri(55) = "0" & HexVeri(55)
            Dim sg8 As String = HexVeri(52) + "/" + HexVeri(51) + "/" + HexVeri(50) + "  " + HexVeri(54) + ":" + HexVeri(55)
            If Mid(sg8, 1, 2) = "FF" Then Ring4.Text = "" Else Ring4.Text = sg8

            If Len(HexVeri(58)) = 1 Then HexVeri(58) = "0" & HexVeri(58)
            If Len(HexVeri(57)) = 1 Then HexVeri(57) = "0" & HexVeri(57)
            If Len(HexVeri(56)) = 1 Then HexVeri(56) = "0" & HexVeri(56)
            If Len(HexVeri(60)) = 1 Then HexVeri(60) = "0" & HexVeri(60)
            If Len(HexVeri(61)) = 1 Then HexVeri(61) = "0" & HexVeri(61)
            Dim sg9 As String = HexVeri(58) + "/" + HexVeri(57) + "/" + HexVeri(56) + "  " + HexVeri(60) + ":" + HexVeri(61)
            If Mid(sg9, 1, 2) = "FF" Then Ring5.Text = "" Else Ring5.Text = sg9
            '-----------------------------------
            If Len(HexVeri(163)) = 1 Then HexVeri(163) = "0" & HexVeri(163)
            ' The serial number is an unsigned 16-bit value from bytes 164 (high) and 163 (low).
            Dim SeriNo As String = HexVeri(164) & HexVeri(163)
            SeriNo = Convert.ToInt32(SeriNo, 16)

            ' CihazType defaults to "Optik". Code 17 or 11 gives the optical label, code 33
            ' switches to "Basinc". Any other code keeps "Optik" and leaves SeriNoTipi showing
            ' whatever it held before.
            CihazType = "Optik"
            If DecVeri(165) = "17" Or DecVeri(165) = "11" Then SeriNoTipi.Text = SeriNo & "   Optik Kodlu Limnigraf"
            If DecVeri(165) = "33" Then CihazType = "Basinc" : SeriNoTipi.Text = SeriNo & "   Basınc Sensörlü Limnigraf"
        Catch ex As Exception
            ' Reached, for example, when Convert.ToInt32 gets a string that is not hex. Fields
            ' assigned before the failing step keep their new values, while the rest keep their
            ' old ones.
            ReadTime.Enabled = False
            Timeout.Enabled = False
            DataTime.Enabled = False
            MsgBox("#HATA02#  Limnigrafdan Bilgi Eksik Geldi", MsgBoxStyle.Information)

        End Try
    End Sub

End Class
