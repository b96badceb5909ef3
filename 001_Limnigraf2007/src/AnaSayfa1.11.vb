' Fills the form's setup and status display from a block the limnigraph has sent, which is held in
' two parallel arrays indexed by byte position: HexVeri holds each byte as hex text and DecVeri
' holds it as decimal text. Numbers longer than one byte are built by joining the high byte's hex
' text before the low byte's and parsing the result in base 16. Date and time fields are shown as
' their raw hex text without any numeric conversion. The routine also sets the shared fields
' HavzaAdi, IstasyonAdi, HafizaDur and CihazType, and pads single-character entries of HexVeri in
' place, so both arrays must be filled before it runs. Any exception stops the ReadTime, Timeout
' and DataTime timers and shows #Error02#.
Imports Microsoft.win32

Imports System.Data.OleDb
Imports Microsoft.VisualBasic
Imports System.Drawing.Point
Imports System.IO.File
Imports System.Threading

Imports System.Windows.Forms
Imports VB = Microsoft.VisualBasic
Partial Public Class AnaSayfa1
    Inherits System.Windows.Forms.Form

    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Public Sub RResetSetupOku()
        ' The timeout timer is stopped first, so it cannot fire while the received block is being
        ' decoded; the error path stops it again.
        Timeout.Enabled = False
        Try
            Bolge.Text = DecVeri(19)
            Havza.Text = DecVeri(20)
            HavzaAdi = Havza.Text
            ' Pads the basin number to three characters, so "7" becomes "007"; values that already
            ' have three or more characters are left as they are.
            If Len(HavzaAdi) = 1 Then HavzaAdi = "00" & HavzaAdi
            If Len(HavzaAdi) = 2 Then HavzaAdi = "0" & HavzaAdi
            ' Only the low byte needs a leading zero, because it sits at the end of the joined
            ' string. For example, "1" & "C" would read as 0x1C = 28, but "1" & "0C" reads as
            ' 0x10C = 268. A missing zero on the high byte does not change the value.
            If Len(HexVeri(21)) = 1 Then HexVeri(21) = "0" & HexVeri(21)
            Dim Hex As String = HexVeri(22) & HexVeri(21)
            ' A string that is not valid hex makes Convert.ToInt32 throw, and the Catch block
            ' handles it.
            Istasyom.Text = Convert.ToInt32(Hex, 16)
            IstasyonAdi = Istasyom.Text
            ' Pads the station number to five characters: bytes 22 = "01" and 21 = "2C" give
            ' 0x012C = 300, which becomes "00300".
            If Len(IstasyonAdi) = 1 Then IstasyonAdi = "0000" & IstasyonAdi
            If Len(IstasyonAdi) = 2 Then IstasyonAdi = "000" & IstasyonAdi
            If Len(IstasyonAdi) = 3 Then IstasyonAdi = "00" & IstasyonAdi
            If Len(IstasyonAdi) = 4 Then IstasyonAdi = "0" & IstasyonAdi
            '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
            If Len(HexVeri(101)) = 1 Then HexVeri(101) = "0" & HexVeri(101)
            Hex = HexVeri(102) & HexVeri(101)
            Dim Sayfa As Integer
            ' Byte 103 selects one of eight 32768-byte pages. The values A1 through AF map to
            ' pages 0 through 7, and any other value leaves Sayfa at its default of 0.
            If HexVeri(103) = "A1" Then Sayfa = 0
            If HexVeri(103) = "A3" Then Sayfa = 1
            If HexVeri(103) = "A5" Then Sayfa = 2
            If HexVeri(103) = "A7" Then Sayfa = 3
            If HexVeri(103) = "A9" Then Sayfa = 4
            If HexVeri(103) = "AB" Then Sayfa = 5
            If HexVeri(103) = "AD" Then Sayfa = 6
            If HexVeri(103) = "AF" Then Sayfa = 7
            Sayfa = Val(Sayfa) * 32768
            '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
            HafizaDur = Convert.ToInt32(Hex, 16)
            HafizaDur = Val(HafizaDur) + Val(Sayfa)
            HDeger.Text = HafizaDur
            HDeger.Text = HDeger.Text & " Byte"
            '-----------------------------------------------
            HafizaDurum.Value = HafizaDur
            '++++++++++++++ GECERLI + GUZEL PARA.YAZ++++++++++++++++++++
            Dim SonZamanIDegeri As String
            If Len(HexVeri(96)) = 1 Then HexVeri(96) = "0" & HexVeri(96)
            If Len(HexVeri(97)) = 1 Then HexVeri(97) = "0" & HexVeri(97)
            If Len(HexVeri(95)) = 1 Then HexVeri(95) = "0" & HexVeri(95)
            If Len(HexVeri(99)) = 1 Then HexVeri(99) = "0" & HexVeri(99)
            If Len(HexVeri(100)) = 1 Then HexVeri(100) = "0" & HexVeri(100)
            ' Builds the last-record timestamp as 97/96/95 followed by 99:100, copying the hex
            ' text of each byte as it is.
            SonZamanIDegeri = HexVeri(97) & "/" & HexVeri(96) & "/" & HexVeri(95) & "  " & HexVeri(99) & ":" & HexVeri(100)
            ' When any day, month, hour or minute byte reads "FF", the read and clock timers are
            ' stopped and #Error09# is shown. The method still goes on to fill the rest of the
            ' form.
            If HexVeri(96) = "FF" Or HexVeri(97) = "FF" Or HexVeri(99) = "FF" Or HexVeri(100) = "FF" Then
                VeriOku.Enabled = False
                DataTime.Enabled = False
                MsgBox("#Error09#  Incomplete data were received from Limnigraph", MsgBoxStyle.Information)
            End If
            SonTarih.Text = SonZamanIDegeri
            ' The RS485 state is taken only from the first character of byte 139: a leading "B"
            ' means on, and anything else means off.
            If Mid(HexVeri(139), 1, 1) = "B" Then RS485.Text = "Turn On" Else RS485.Text = "Turn Off"
            If Len(HexVeri(23)) = 1 Then HexVeri(23) = "0" & HexVeri(23)
            Hex = HexVeri(24) & HexVeri(23)
            Esel.Text = Convert.ToInt32(Hex, 16)
            OrtUrt.Text = DecVeri(25)
            Aralik.Text = DecVeri(26)
            Bolen.Text = DecVeri(34)
            If Len(HexVeri(14)) = 1 Then HexVeri(14) = "0" & HexVeri(14)
            If Len(HexVeri(13)) = 1 Then HexVeri(13) = "0" & HexVeri(13)
            If Len(HexVeri(12)) = 1 Then HexVeri(12) = "0" & HexVeri(12)
            If Len(HexVeri(16)) = 1 Then HexVeri(16) = "0" & HexVeri(16)
            If Len(HexVeri(17)) = 1 Then HexVeri(17) = "0" & HexVeri(17)
            SonZamanIDegeri = HexVeri(14) & "/" & HexVeri(13) & "/" & HexVeri(12) & "  " & HexVeri(16) & ":" & HexVeri(17)
            ' The installation timestamp uses the same layout from bytes 14/13/12 followed by
            ' 16:17.
            KurTar.Text = SonZamanIDegeri
            LimTar.Text = "  "
            ResButon.Enabled = False

            ' Unless eksicek is set, the label keeps "With Reset"; with it, it shows Esel's value.
            AnlikSev.Text = "With Reset"
            If eksicek = True Then
                ' Five-digit Esel values that begin with 65 are shown as negative numbers. For
                ' example, 65530 gives 65536 - 65530 = 6, which is shown as "-6".
                If Len(Esel.Text) = 5 Then
                    If Mid(Esel.Text, 1, 2) = 65 Then
                        AnlikSev.Text = 65536 - Val(Esel.Text)
                        AnlikSev.Text = "-" & AnlikSev.Text
                    Else : AnlikSev.Text = Esel.Text
                    End If
                Else : AnlikSev.Text = Esel.Text
                End If
            End If
            '++++++++++++++++++++++++++++++++++++
            AltAlarmCheck.Checked = False : UstAlarmcheck.Checked = False : HizliAlarmCheck.Checked = False
            If HexVeri(28) = "D4" Then
                AltAlarmCheck.Checked = True
                UstAlarmcheck.Checked = True
                HizliAlarmCheck.Checked = False
            End If
            If HexVeri(28) = "94" Then
                AltAlarmCheck.Checked = False
                UstAlarmcheck.Checked = True
                HizliAlarmCheck.Checked = False
            End If
            If HexVeri(28) = "54" Then
                AltAlarmCheck.Checked = True
                UstAlarmcheck.Checked = False
                HizliAlarmCheck.Checked = False
            End If
            If HexVeri(28) = "34" Then
                AltAlarmCheck.Checked = False
                UstAlarmcheck.Checked = False
                HizliAlarmCheck.Checked = True
            End If
            If HexVeri(28) = "F4" Then
                AltAlarmCheck.Checked = True
                UstAlarmcheck.Checked = True
                HizliAlarmCheck.Checked = True
            End If
            If HexVeri(28) = "74" Then
                AltAlarmCheck.Checked = True
                UstAlarmcheck.Checked = False
                HizliAlarmCheck.Checked = True
            End If
            If HexVeri(28) = "B4" Then
                AltAlarmCheck.Checked = False
                UstAlarmcheck.Checked = True
                HizliAlarmCheck.Checked = True
            End If

            '*****************************************
            If Len(HexVeri(32)) = 1 Then HexVeri(32) = "0" & HexVeri(32)
            Hex = HexVeri(33) & HexVeri(32)
            Hex = Convert.ToInt32(Hex, 16)
            UstAlarm.Text = Hex
            '+++++++++++++++++++++++++++++
            If Len(HexVeri(30)) = 1 Then HexVeri(30) = "0" & HexVeri(30)
            Hex = HexVeri(31) & HexVeri(30)
            Hex = Convert.ToInt32(Hex, 16)
            AltAlarm.Text = Hex
            '++++++++++++++++++++++++++++++++++++++++++++++
            If Len(HexVeri(8)) = 1 Then HexVeri(8) = "0" & HexVeri(8)
            Hex = HexVeri(9) & HexVeri(8)
            Hex = Convert.ToInt32(Hex, 16)
            HizAlarm.Text = Hex
            'Gecerli Zaman
            If Len(HexVeri(67)) = 1 Then HexVeri(67) = "0" & HexVeri(67)
            If Len(HexVeri(66)) = 1 Then HexVeri(66) = "0" & HexVeri(66)
            If Len(HexVeri(65)) = 1 Then HexVeri(65) = "0" & HexVeri(65)
            If Len(HexVeri(69)) = 1 Then HexVeri(69) = "0" & HexVeri(69)
            If Len(HexVeri(70)) = 1 Then HexVeri(70) = "0" & HexVeri(70)
            SonZamanIDegeri = HexVeri(67) & "/" & HexVeri(66) & "/" & HexVeri(65) & "  " & HexVeri(69) & ":" & HexVeri(70)
            ' Five validity timestamps follow in six-byte groups starting at byte 65. Any group
            ' whose text begins with "FF" clears its label.
            If Mid(SonZamanIDegeri, 1, 2) = "FF" Then VerTar1.Text = "" Else : VerTar1.Text = SonZamanIDegeri

            If Len(HexVeri(73)) = 1 Then HexVeri(73) = "0" & HexVeri(73)
            If Len(HexVeri(72)) = 1 Then HexVeri(72) = "0" & HexVeri(72)
            If Len(HexVeri(71)) = 1 Then HexVeri(71) = "0" & HexVeri(71)
            If Len(HexVeri(75)) = 1 Then HexVeri(75) = "0" & HexVeri(75)
            If Len(HexVeri(76)) = 1 Then HexVeri(76) = "0" & HexVeri(76)
            SonZamanIDegeri = HexVeri(73) & "/" & HexVeri(72) & "/" & HexVeri(71) & "  " & HexVeri(75) & ":" & HexVeri(76)
            If Mid(SonZamanIDegeri, 1, 2) = "FF" Then VerTar2.Text = "" Else : VerTar2.Text = SonZamanIDegeri

            If Len(HexVeri(79)) = 1 Then HexVeri(79) = "0" & HexVeri(79)
            If Len(HexVeri(78)) = 1 Then HexVeri(78) = "0" & HexVeri(78)
            If Len(HexVeri(77)) = 1 Then HexVeri(77) = "0" & HexVeri(77)
            If Len(HexVeri(81)) = 1 Then HexVeri(81) = "0" & HexVeri(81)
            If Len(HexVeri(82)) = 1 Then HexVeri(82) = "0" & HexVeri(82)
            SonZamanIDegeri = HexVeri(79) & "/" & HexVeri(78) & "/" & HexVeri(77) & "  " & HexVeri(81) & ":" & HexVeri(82)
            If Mid(SonZamanIDegeri, 1, 2) = "FF" Then VerTar3.Text = "" Else : VerTar3.Text = SonZamanIDegeri

            If Len(HexVeri(85)) = 1 Then HexVeri(85) = "0" & HexVeri(85)
            If Len(HexVeri(84)) = 1 Then HexVeri(84) = "0" & HexVeri(84)
            If Len(HexVeri(83)) = 1 Then HexVeri(83) = "0" & HexVeri(83)
            If Len(HexVeri(87)) = 1 Then HexVeri(87) = "0" & HexVeri(87)
            If Len(HexVeri(88)) = 1 Then HexVeri(88) = "0" & HexVeri(88)
            SonZamanIDegeri = HexVeri(85) & "/" & HexVeri(84) & "/" & HexVeri(83) & "  " & HexVeri(87) & ":" & HexVeri(88)
            If Mid(SonZamanIDegeri, 1, 2) = "FF" Then VerTar4.Text = "" Else : VerTar4.Text = SonZamanIDegeri
            '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
            If Len(HexVeri(91)) = 1 Then HexVeri(91) = "0" & HexVeri(91)
            If Len(HexVeri(90)) = 1 Then HexVeri(90) = "0" & HexVeri(90)
            If Len(HexVeri(89)) = 1 Then HexVeri(89) = "0" & HexVeri(89)
            If Len(HexVeri(93)) = 1 Then HexVeri(93) = "0" & HexVeri(93)
            If Len(HexVeri(94)) = 1 Then HexVeri(94) = "0" & HexVeri(94)
            SonZamanIDegeri = HexVeri(91) & "/" & HexVeri(90) & "/" & HexVeri(89) & "  " & HexVeri(93) & ":" & HexVeri(94)
            If Mid(SonZamanIDegeri, 1, 2) = "FF" Then VerTar5.Text = "" Else : VerTar5.Text = SonZamanIDegeri
            '++++++++++++++++ Halkalar ++++++++++++++++++++++++
            If Len(HexVeri(37)) = 1 Then HexVeri(37) = "0" & HexVeri(37)
            If Len(HexVeri(35)) = 1 Then HexVeri(35) = "0" & HexVeri(35)
            If Len(HexVeri(36)) = 1 Then HexVeri(36) = "0" & HexVeri(36)
            If Len(HexVeri(39)) = 1 Then HexVeri(39) = "0" & HexVeri(39)
            If Len(HexVeri(40)) = 1 Then HexVeri(40) = "0" & HexVeri(40)
            ' The ring timestamps use six-byte groups starting at byte 35, again blanked when they
            ' begin with "FF".
            SonZamanIDegeri = HexVeri(37) & "/" & HexVeri(36) & "/" & HexVeri(35) & "  " & HexVeri(39) & ":" & HexVeri(40)
            If Mid(SonZamanIDegeri, 1, 2) = "FF" Then Ring1.Text = "" Else Ring1.Text = SonZamanIDegeri

            If Len(HexVeri(42)) = 1 Then HexVeri(42) = "0" & HexVeri(42)
            If Len(HexVeri(43)) = 1 Then HexVeri(43) = "0" & HexVeri(43)
            If Len(HexVeri(41)) = 1 Then HexVeri(41) = "0" & HexVeri(41)
            If Len(HexVeri(45)) = 1 Then HexVeri(45) = "0" & HexVeri(45)
            If Len(HexVeri(46)) = 1 Then HexVeri(46) = "0" & HexVeri(46)
            ' Unlike the other groups, this one pads bytes 42 and 43 before joining them, and
            ' reads them in the same order (43/42/41).
            SonZamanIDegeri = HexVeri(43) & "/" & HexVeri(42) & "/" & HexVeri(41) & "  " & HexVeri(45) & ":" & HexVeri(46)
            If Mid(SonZamanIDegeri, 1, 2) = "FF" Then Ring2.Text = "" Else Ring2.Text = SonZamanIDegeri

            If Len(HexVeri(49)) = 1 Then HexVeri(49) = "0" & HexVeri(49)
            If Len(HexVeri(48)) = 1 Then HexVeri(48) = "0" & HexVeri(48)
            If Len(HexVeri(47)) = 1 Then HexVeri(47) = "0" & HexVeri(47)
            If Len(HexVeri(51)) = 1 Then HexVeri(51) = "0" & HexVeri(51)
            If Len(HexVeri(52)) = 1 Then HexVeri(52) = "0" & HexVeri(52)
            SonZamanIDegeri = HexVeri(49) & "/" & HexVeri(48) & "/" & HexVeri(47) & "  " & HexVeri(51) & ":" & HexVeri(52)
            If Mid(SonZamanIDegeri, 1, 2) = "FF" Then Ring3.Text = "" Else Ring3.Text = SonZamanIDegeri

            If Len(HexVeri(55)) = 1 Then HexVeri(55) = "0" & HexVeri(55)
            If Len(HexVeri(54)) = 1 Then HexVeri(54) = "0" & HexVeri(54)
            If Len(HexVeri(53)) = 1 Then HexVeri(53) = "0" & HexVeri(53)
            If Len(HexVeri(57)) = 1 Then HexVeri(57) = "0" & HexVeri(57)
            If Len(HexVeri(58)) = 1 Then HexVeri(58) = "0" & HexVeri(58)
            SonZamanIDegeri = HexVeri(55) & "/" & HexVeri(54) & "/" & HexVeri(53) & "  " & HexVeri(57) & ":" & HexVeri(58)
            If Mid(SonZamanIDegeri, 1, 2) = "FF" Then Ring4.Text = "" Else Ring4.Text = SonZamanIDegeri

            If Len(HexVeri(61)) = 1 Then HexVeri(61) = "0" & HexVeri(61)
            If Len(HexVeri(60)) = 1 Then HexVeri(60) = "0" & HexVeri(60)
            If Len(HexVeri(59)) = 1 Then HexVeri(59) = "0" & HexVeri(59)
            If Len(HexVeri(63)) = 1 Then HexVeri(63) = "0" & HexVeri(63)
            If Len(HexVeri(64)) = 1 Then HexVeri(64) = "0" & HexVeri(64)
            SonZamanIDegeri = HexVeri(61) & "/" & HexVeri(60) & "/" & HexVeri(59) & "  " & HexVeri(63) & ":" & HexVeri(64)
            If Mid(SonZamanIDegeri, 1, 2) = "FF" Then Ring5.Text = "" Else Ring5.Text = SonZamanIDegeri

            If Len(HexVeri(166)) = 1 Then HexVeri(166) = "0" & HexVeri(166)
            ' The serial number comes from bytes 167 and 166.
            Hex = HexVeri(167) & HexVeri(166)
            Hex = Convert.ToInt32(Hex, 16)
            ' Byte 168 selects the device type: 17 or 11 means optic and 33 means pressure. For
            ' any other value, CihazType stays "Optik" and SeriNoTipi keeps its earlier text.
            CihazType = "Optik"
            If DecVeri(168) = "17" Or DecVeri(168) = "11" Then SeriNoTipi.Text = Hex & "   Optic Encoder Limnigraph"
            If DecVeri(168) = "33" Then CihazType = "Basinc" : SeriNoTipi.Text = Hex & "   Pressure Sensor Limnigraph"

        Catch ex As Exception
            ' Stopping these timers ends the polling cycle after a partial or malformed block,
            ' such as bad hex or a missing array entry.
            ReadTime.Enabled = False
            Timeout.Enabled = False
            DataTime.Enabled = False
            MsgBox("#Error02#  Incomplete data were received from Limnigraph", MsgBoxStyle.Information)
        End Try
    End Sub
End Class
