' Fills the form's setup and status fields from a device reply that must already be stored in the
' shared HexVeri and DecVeri arrays, read at fixed indices. Two-byte numbers are rebuilt by
' padding the low byte at one index to two hex digits, putting the byte at the next index in
' front, and converting from base 16. Date-time fields join five hex bytes with "/" and ":" and
' show the hex text as it is, without converting it. The padding is written back into HexVeri, so
' later readers see two-digit entries. Any exception while parsing goes to one handler that stops
' the timers and reports incomplete data, and fields already set keep their new values.
Option Explicit On

Imports System.Threading
Imports System.Math
Imports System.Windows.Forms

Imports Microsoft.VisualBasic

Partial Public Class AnaSayfa1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Disables the reset button and shows the reset text in AnlikSev, so the screen reads as a
    ''' device that has just been reset; CihazType is also set here for other code to read.
    ''' </summary>
    Public Sub RResetSetupOku()
        ' Timeout is stopped before parsing, so it cannot fire while the reply is being decoded.
        Timeout.Enabled = False
        Dim hexzaman As String

        Dim Sayfa As Integer = 0

        Try
            ' ok ... lets go...
            Bolge.Text = DecVeri(19)
            Havza.Text = DecVeri(20)
            HavzaAdi = Havza.Text

            ' Pads HavzaAdi to three characters, so "7" becomes "007"; values of three or more
            ' characters stay as they are.
            If Len(HavzaAdi) = 1 Then HavzaAdi = "00" & HavzaAdi
            If Len(HavzaAdi) = 2 Then HavzaAdi = "0" & HavzaAdi

            ' istasyon..
            ' ona göre istasyon yap..

            If Len(HexVeri(21)) = 1 Then HexVeri(21) = "0" & HexVeri(21)

            hexzaman = HexVeri(22) & HexVeri(21)

            Istasyom.Text = Convert.ToInt32(hexzaman, 16)
            IstasyonAdi = Istasyom.Text

            ' A 16-bit value has at most five decimal digits, so these steps always give five
            ' characters; 42 becomes "00042".
            If Len(IstasyonAdi) = 1 Then IstasyonAdi = "0000" & IstasyonAdi
            If Len(IstasyonAdi) = 2 Then IstasyonAdi = "000" & IstasyonAdi
            If Len(IstasyonAdi) = 3 Then IstasyonAdi = "00" & IstasyonAdi
            If Len(IstasyonAdi) = 4 Then IstasyonAdi = "0" & IstasyonAdi


            ' hafıza durumu..
            If Len(HexVeri(101)) = 1 Then HexVeri(101) = "0" & HexVeri(101)

            hexzaman = HexVeri(102) & HexVeri(101)

            ' HexVeri(103) selects a 32 KB page: the odd codes A1 to AF map to pages 0 to 7. Any
            ' other code leaves the page at 0.
            If HexVeri(103) = "A1" Then Sayfa = 0
                If HexVeri(103) = "A3" Then Sayfa = 1
                If HexVeri(103) = "A5" Then Sayfa = 2
                If HexVeri(103) = "A7" Then Sayfa = 3
                If HexVeri(103) = "A9" Then Sayfa = 4
                If HexVeri(103) = "AB" Then Sayfa = 5
                If HexVeri(103) = "AD" Then Sayfa = 6
                If HexVeri(103) = "AF" Then Sayfa = 7

            ' Worked example: HexVeri(102)="12" and HexVeri(101)="3" give "1203", which is 4611.
            ' With HexVeri(103)="A3" the page adds 32768, so the total is 37379. Page 7 adds
            ' 229376.
            Sayfa = Val(Sayfa) * 32768
            HafizaDur = Convert.ToInt32(hexzaman, 16)

            HafizaDur = Val(HafizaDur) + Val(Sayfa)

            HDeger.Text = HafizaDur
            HDeger.Text = HDeger.Text & " Byte"

            ' If HafizaDurum rejects the value, the exception goes to the Catch and the fields
            ' below are left unfilled.
            HafizaDurum.Value = HafizaDur

            ' hafıza durumu bitti..

            If Len(HexVeri(96)) = 1 Then HexVeri(96) = "0" & HexVeri(96)
            If Len(HexVeri(97)) = 1 Then HexVeri(97) = "0" & HexVeri(97)
            If Len(HexVeri(95)) = 1 Then HexVeri(95) = "0" & HexVeri(95)
            If Len(HexVeri(99)) = 1 Then HexVeri(99) = "0" & HexVeri(99)
            If Len(HexVeri(100)) = 1 Then HexVeri(100) = "0" & HexVeri(100)

            hexzaman = HexVeri(97) & "/" & HexVeri(96) & "/" & HexVeri(95) & "  " & HexVeri(99) & ":" & HexVeri(100)

            ' An "FF" byte in the last-record date or time disables VeriOku and DataTime and shows
            ' a message. Parsing still continues and fills the rest of the form.
            If HexVeri(96) = "FF" Or HexVeri(97) = "FF" Or HexVeri(99) = "FF" Or HexVeri(100) = "FF" Then
                VeriOku.Enabled = False
                DataTime.Enabled = False
                MsgBox("#HATA09#  Limnigrafdan Düzgün Bilgi Gelmedi", MsgBoxStyle.Information)
            End If

            SonTarih.Text = hexzaman
            ' son kayıt tarihi...

            If Mid(HexVeri(139), 1, 1) = "B" Then
                RS485.Text = "Açık"
            Else
                RS485.Text = "Kapalı"

            End If

            If Len(HexVeri(23)) = 1 Then HexVeri(23) = "0" & HexVeri(23)
            hexzaman = HexVeri(24) & HexVeri(23)

            ' Esel is an unsigned 16-bit value from bytes 24 and 23, in the range 0 to 65535; the
            ' eksicek branch below reads it again.
            Esel.Text = Convert.ToInt32(hexzaman, 16)

            ' These three DecVeri entries are copied straight to the controls with no conversion.
            OrtUrt.Text = DecVeri(25)
            Aralik.Text = DecVeri(26)

            Bolen.Text = DecVeri(34)

            ' kayıt aralıgı..

            If Len(HexVeri(14)) = 1 Then HexVeri(14) = "0" & HexVeri(14)
            If Len(HexVeri(13)) = 1 Then HexVeri(13) = "0" & HexVeri(13)
            If Len(HexVeri(12)) = 1 Then HexVeri(12) = "0" & HexVeri(12)
            If Len(HexVeri(16)) = 1 Then HexVeri(16) = "0" & HexVeri(16)
            If Len(HexVeri(17)) = 1 Then HexVeri(17) = "0" & HexVeri(17)

            ' Same five-byte layout as the other dates, built from indices 14, 13, 12, 16 and 17.
            ' LimTar is blanked rather than filled.
            hexzaman = HexVeri(14) & "/" & HexVeri(13) & "/" & HexVeri(12) & "  " & HexVeri(16) & ":" & HexVeri(17)

            KurTar.Text = hexzaman
            LimTar.Text = "  "

            ' After a reset the reset button is turned off, and the live reading shows the reset
            ' text instead of a value, or Esel's value when eksicek is set.
            ResButon.Enabled = False

            AnlikSev.Text = "Reset Edilmiş"

            ' When eksicek is set, a five-digit Esel whose first two characters equal 65 is shown
            ' as a negative number, 65536 minus the value. So 65535 shows as "-1" and 65000 as
            ' "-536". Values such as 64999, and any shorter value, are shown unchanged.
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


            ' The top three bits of HexVeri(28) hold the switches over a fixed low part of 14: 80
            ' is the upper alarm, 40 the lower and 20 the fast alarm. Any value outside these
            ' seven, including 14 with all off, leaves the check boxes cleared.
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

            If Len(HexVeri(32)) = 1 Then HexVeri(32) = "0" & HexVeri(32)
            hexzaman = HexVeri(33) & HexVeri(32)
            ' hexzaman is reused here: after this line it holds the decimal text of the value, not
            ' hex.
            hexzaman = Convert.ToInt32(hexzaman, 16)
            UstAlarm.Text = hexzaman


            If Len(HexVeri(30)) = 1 Then HexVeri(30) = "0" & HexVeri(30)
            hexzaman = HexVeri(31) & HexVeri(30)
            hexzaman = Convert.ToInt32(hexzaman, 16)
            AltAlarm.Text = hexzaman

            ' The limit shown in HizAlarm comes from bytes 9 and 8, separate from the other two
            ' alarm limits at 33/32 and 31/30.
            If Len(HexVeri(8)) = 1 Then HexVeri(8) = "0" & HexVeri(8)
            hexzaman = HexVeri(9) & HexVeri(8)
            hexzaman = Convert.ToInt32(hexzaman, 16)
            HizAlarm.Text = hexzaman

            If Len(HexVeri(67)) = 1 Then HexVeri(67) = "0" & HexVeri(67)
            If Len(HexVeri(66)) = 1 Then HexVeri(66) = "0" & HexVeri(66)
            If Len(HexVeri(65)) = 1 Then HexVeri(65) = "0" & HexVeri(65)
            If Len(HexVeri(69)) = 1 Then HexVeri(69) = "0" & HexVeri(69)
            If Len(HexVeri(70)) = 1 Then HexVeri(70) = "0" & HexVeri(70)

            hexzaman = HexVeri(67) & "/" & HexVeri(66) & "/" & HexVeri(65) & "  " & HexVeri(69) & ":" & HexVeri(70)

            ' Only the first two characters, which come from the highest-index byte, are checked.
            ' An "FF" there marks an empty slot and blanks the field, while an "FF" in any other
            ' byte is shown as text.
            If Mid(hexzaman, 1, 2) = "FF" Then
                VerTar1.Text = ""
            Else
                VerTar1.Text = hexzaman
            End If

            If Len(HexVeri(73)) = 1 Then HexVeri(73) = "0" & HexVeri(73)
            If Len(HexVeri(72)) = 1 Then HexVeri(72) = "0" & HexVeri(72)
            If Len(HexVeri(71)) = 1 Then HexVeri(71) = "0" & HexVeri(71)
            If Len(HexVeri(75)) = 1 Then HexVeri(75) = "0" & HexVeri(75)
            If Len(HexVeri(76)) = 1 Then HexVeri(76) = "0" & HexVeri(76)

            hexzaman = HexVeri(73) & "/" & HexVeri(72) & "/" & HexVeri(71) & "  " & HexVeri(75) & ":" & HexVeri(76)
            If Mid(hexzaman, 1, 2) = "FF" Then
                VerTar2.Text = ""
            Else
                VerTar2.Text = hexzaman
            End If

            If Len(HexVeri(79)) = 1 Then HexVeri(79) = "0" & HexVeri(79)
            If Len(HexVeri(78)) = 1 Then HexVeri(78) = "0" & HexVeri(78)
            If Len(HexVeri(77)) = 1 Then HexVeri(77) = "0" & HexVeri(77)
            If Len(HexVeri(81)) = 1 Then HexVeri(81) = "0" & HexVeri(81)
            If Len(HexVeri(82)) = 1 Then HexVeri(82) = "0" & HexVeri(82)

            hexzaman = HexVeri(79) & "/" & HexVeri(78) & "/" & HexVeri(77) & "  " & HexVeri(81) & ":" & HexVeri(82)
            If Mid(hexzaman, 1, 2) = "FF" Then
                VerTar3.Text = ""
            Else
                VerTar3.Text = hexzaman
            End If

            If Len(HexVeri(85)) = 1 Then HexVeri(85) = "0" & HexVeri(85)
            If Len(HexVeri(84)) = 1 Then HexVeri(84) = "0" & HexVeri(84)
            If Len(HexVeri(83)) = 1 Then HexVeri(83) = "0" & HexVeri(83)
            If Len(HexVeri(87)) = 1 Then HexVeri(87) = "0" & HexVeri(87)
            If Len(HexVeri(88)) = 1 Then HexVeri(88) = "0" & HexVeri(88)

            hexzaman = HexVeri(85) & "/" & HexVeri(84) & "/" & HexVeri(83) & "  " & HexVeri(87) & ":" & HexVeri(88)
            If Mid(hexzaman, 1, 2) = "FF" Then
                VerTar4.Text = ""
            Else
                VerTar4.Text = hexzaman
            End If

            If Len(HexVeri(91)) = 1 Then HexVeri(91) = "0" & HexVeri(91)
            If Len(HexVeri(90)) = 1 Then HexVeri(90) = "0" & HexVeri(90)
            If Len(HexVeri(89)) = 1 Then HexVeri(89) = "0" & HexVeri(89)
            If Len(HexVeri(93)) = 1 Then HexVeri(93) = "0" & HexVeri(93)
            If Len(HexVeri(94)) = 1 Then HexVeri(94) = "0" & HexVeri(94)

            hexzaman = HexVeri(91) & "/" & HexVeri(90) & "/" & HexVeri(89) & "  " & HexVeri(93) & ":" & HexVeri(94)
            If Mid(hexzaman, 1, 2) = "FF" Then
                VerTar5.Text = ""
            Else
                VerTar5.Text = hexzaman
            End If

            ' ring zamanları..

            If Len(HexVeri(37)) = 1 Then HexVeri(37) = "0" & HexVeri(37)
            If Len(HexVeri(35)) = 1 Then HexVeri(35) = "0" & HexVeri(35)
            If Len(HexVeri(36)) = 1 Then HexVeri(36) = "0" & HexVeri(36)
            If Len(HexVeri(39)) = 1 Then HexVeri(39) = "0" & HexVeri(39)
            If Len(HexVeri(40)) = 1 Then HexVeri(40) = "0" & HexVeri(40)

            hexzaman = HexVeri(37) & "/" & HexVeri(36) & "/" & HexVeri(35) & "  " & HexVeri(39) & ":" & HexVeri(40)
            ' Like the VerTar fields, an "FF" in the first byte marks an unused slot and shows an
            ' empty field.
            If Mid(hexzaman, 1, 2) = "FF" Then
                Ring1.Text = ""
            Else
                Ring1.Text = hexzaman
            End If

            If Len(HexVeri(42)) = 1 Then HexVeri(42) = "0" & HexVeri(42)
            If Len(HexVeri(43)) = 1 Then HexVeri(43) = "0" & HexVeri(43)
            If Len(HexVeri(41)) = 1 Then HexVeri(41) = "0" & HexVeri(41)
            If Len(HexVeri(45)) = 1 Then HexVeri(45) = "0" & HexVeri(45)
            If Len(HexVeri(46)) = 1 Then HexVeri(46) = "0" & HexVeri(46)

            hexzaman = HexVeri(43) & "/" & HexVeri(42) & "/" & HexVeri(41) & "  " & HexVeri(45) & ":" & HexVeri(46)
            If Mid(hexzaman, 1, 2) = "FF" Then
                Ring2.Text = ""
            Else
                Ring2.Text = hexzaman
            End If

            If Len(HexVeri(49)) = 1 Then HexVeri(49) = "0" & HexVeri(49)
            If Len(HexVeri(48)) = 1 Then HexVeri(48) = "0" & HexVeri(48)
            If Len(HexVeri(47)) = 1 Then HexVeri(47) = "0" & HexVeri(47)
            If Len(HexVeri(51)) = 1 Then HexVeri(51) = "0" & HexVeri(51)
            If Len(HexVeri(52)) = 1 Then HexVeri(52) = "0" & HexVeri(52)

            hexzaman = HexVeri(49) & "/" & HexVeri(48) & "/" & HexVeri(47) & "  " & HexVeri(51) & ":" & HexVeri(52)
            If Mid(hexzaman, 1, 2) = "FF" Then
                Ring3.Text = ""
            Else
                Ring3.Text = hexzaman
            End If

            If Len(HexVeri(55)) = 1 Then HexVeri(55) = "0" & HexVeri(55)
            If Len(HexVeri(54)) = 1 Then HexVeri(54) = "0" & HexVeri(54)
            If Len(HexVeri(53)) = 1 Then HexVeri(53) = "0" & HexVeri(53)
            If Len(HexVeri(57)) = 1 Then HexVeri(57) = "0" & HexVeri(57)
            If Len(HexVeri(58)) = 1 Then HexVeri(58) = "0" & HexVeri(58)

            hexzaman = HexVeri(55) & "/" & HexVeri(54) & "/" & HexVeri(53) & "  " & HexVeri(57) & ":" & HexVeri(58)
            If Mid(hexzaman, 1, 2) = "FF" Then
                Ring4.Text = ""
            Else
                Ring4.Text = hexzaman
            End If

            If Len(HexVeri(61)) = 1 Then HexVeri(61) = "0" & HexVeri(61)
            If Len(HexVeri(60)) = 1 Then HexVeri(60) = "0" & HexVeri(60)
            If Len(HexVeri(59)) = 1 Then HexVeri(59) = "0" & HexVeri(59)
            If Len(HexVeri(63)) = 1 Then HexVeri(63) = "0" & HexVeri(63)
            If Len(HexVeri(64)) = 1 Then HexVeri(64) = "0" & HexVeri(64)

            hexzaman = HexVeri(61) & "/" & HexVeri(60) & "/" & HexVeri(59) & "  " & HexVeri(63) & ":" & HexVeri(64)
            If Mid(hexzaman, 1, 2) = "FF" Then
                Ring5.Text = ""
            Else
                Ring5.Text = hexzaman
            End If

            ' The serial number is a 16-bit value from bytes 167 and 166, and it is placed in
            ' front of the type text in SeriNoTipi.
            If Len(HexVeri(166)) = 1 Then HexVeri(166) = "0" & HexVeri(166)
            hexzaman = HexVeri(167) & HexVeri(166)
            hexzaman = Convert.ToInt32(hexzaman, 16)

            ' CihazType defaults to "Optik". Only a DecVeri(168) value of "33" changes it, and for
            ' any code other than 17, 11 or 33 SeriNoTipi is not updated.
            CihazType = "Optik"


            If DecVeri(168) = "17" Or DecVeri(168) = "11" Then SeriNoTipi.Text = hexzaman & "   Optik Kodlu Limnigraf"
            If DecVeri(168) = "33" Then
                CihazType = "Basinc"
                SeriNoTipi.Text = hexzaman & "   Basınc Sensörlü Limnigraf"
            End If


        Catch ex As Exception

            ' Any failure, such as a non-hex byte in Convert.ToInt32 or a missing index, stops
            ' ReadTime, Timeout and DataTime so no further reads run on bad data.
            ReadTime.Enabled = False
            Timeout.Enabled = False
            DataTime.Enabled = False


            MsgBox("#HATA02#  Limnigrafdan Bilgi Eksik Geldi", MsgBoxStyle.Information)

        End Try

    End Sub

End Class
