' Decodes a setup reply from a limnigraf, held byte by byte in the shared arrays HexVeri (hex
' text) and DecVeri (decimal values), into the grid row Liste.Rows(RowDeger) and the form's
' display setters. SetupOku first checks a two-byte header, then reads fixed byte offsets in turn:
' station codes, memory fill, alarm flags, battery reading, timestamps, alarm limits, counter
' dates and the serial number. Multi-byte values are stored low byte first and joined as hex text
' before conversion. It also reads a stored level from a .DAT file whose name is built from the
' padded basin and station codes. Afterwards it either starts an online transfer by sending "D"
' over sender with ZamanAsimi armed, or resets the transfer buffers and calls Tekrar; a bad header
' or a parse error leads to Tekrar or ModemKapat, chosen by LimnigrafBilgi.
Imports System.IO
Imports System.Threading
Imports System.Text
Imports System.Net.Sockets

Partial Public Class ADSLModem
	Inherits System.Windows.Forms.Form

    Private Sub SetupOku()
        Dim Sayfa As Integer
        Dim alarmdurum1 As String
        Dim alarmayar As String


        ' Bag is set before parsing and cleared only by the catch below. ZamanAsimi is stopped
        ' here, and in this method it is re-enabled only when an online transfer is started.
        Bag = True
        OnlineDatatrans = False
        ZamanAsimi.Enabled = False
        Liste.Rows(RowDeger).Cells("C16").Value = "Degerler Okundu"


        ' The reply is decoded only when its first two bytes are 73 and 83; any other header goes
        ' straight to the Else branch at the end.
        If DecVeri(0) = 73 And DecVeri(1) = 83 Then
            Try

                ' Bytes 16 and 17 go both to grid cells C4/C5 and to BolgeSet/HavzaSet. The Havza
                ' text is padded further down to build file names.
                Liste.Rows(RowDeger).Cells("C4").Value = DecVeri(16)
                Liste.Rows(RowDeger).Cells("C5").Value = DecVeri(17)
                Call BolgeSet(DecVeri(16))
                Call HavzaSet(DecVeri(17))
                Dim degerlerihex As String


                ' A HexVeri entry can be a single hex digit, so the low byte is zero-padded before
                ' the high byte is put in front. For example bytes 18="5" and 19="1" give "105" =
                ' 261, not "15". The high byte needs no padding because it leads. Every two-byte
                ' value below follows this pattern.
                If Len(HexVeri(18)) = 1 Then HexVeri(18) = "0" & HexVeri(18)
                degerlerihex = HexVeri(19) & HexVeri(18)

                Liste.Rows(RowDeger).Cells("C6").Value = Convert.ToInt32(degerlerihex, 16)
                Call IstasyonSet(Convert.ToInt32(degerlerihex, 16))
                ' IstasyonAdi is read from Istasyom after IstasyonSet has been called with the
                ' station number.
                IstasyonAdi = Istasyom.Text

                degerlerihex = HexVeri(146)
                ' When bytes 146 and 145 are both FF, in either case, C16 shows "Lim. Res" in
                ' place of "Degerler Okundu". Bytes 145 and 146 are reused below as the time of a
                ' min/max reading.
                If degerlerihex = "FF" Or degerlerihex = "ff" Then
                    degerlerihex = HexVeri(145)
                    If degerlerihex = "FF" Or degerlerihex = "ff" Then Liste.Rows(RowDeger).Cells("C16").Value = "Lim. Res"
                End If

                './--------------------------------Hafıza Bekleme-------------------------------!

                If Len(HexVeri(7)) = 1 Then HexVeri(7) = "0" & HexVeri(7)
                ' BeklemeSuresi is the 16-bit value of bytes 8 (high) and 7 (low).
                degerlerihex = HexVeri(8) & HexVeri(7)
                BeklemeSuresi = Convert.ToInt32(degerlerihex, 16)

                ' './----------------------------ALARMlar---------------------------!
                Dim alarm As String
                ' Byte 156 is turned into a bit string by LongToBinary, and characters 3 to 6 of
                ' that string act as alarm flags.
                alarm = DecVeri(156)
                alarm = LongToBinary(alarm, True)
                ' A single hex digit means byte 156 is below 16. In that case C23 reads "Yok" and
                ' the bit tests are skipped through atla1.
                If Len(HexVeri(156)) = 1 Then
                    Liste.Rows(RowDeger).Cells("C23").Value = "Yok"
                    GoTo atla1
                End If
                ' The tests run in order and overwrite C23, so when several flags are set the last
                ' one (position 6) is shown. Any match sets AlarmFlash, Yalarm and Halarm, and
                ' none of them is cleared here.
                If Mid(alarm, 3, 1) = "1" Then
                    Liste.Rows(RowDeger).Cells("C23").Value = "Yuksek"
                    AlarmFlash = True
                    Yalarm = True
                    Halarm = True
                End If
                If Mid(alarm, 4, 1) = "1" Then
                    Liste.Rows(RowDeger).Cells("C23").Value = "Dusuk"
                    AlarmFlash = True
                    Yalarm = True
                    Halarm = True
                End If
                If Mid(alarm, 5, 1) = "1" Then
                    Liste.Rows(RowDeger).Cells("C23").Value = "Hizli Yuk."
                    AlarmFlash = True
                    Yalarm = True
                    Halarm = True
                End If
                If Mid(alarm, 6, 1) = "1" Then
                    Liste.Rows(RowDeger).Cells("C23").Value = "Batarya"
                    AlarmFlash = True
                    Yalarm = True
                    Halarm = True
                End If

atla1:
                '------------------------------HAFIZA--------------------------------'
                If Len(HexVeri(153)) = 1 Then HexVeri(153) = "0" & HexVeri(153)
                ' The memory fill is a 16-bit low part from bytes 154:153 plus Sayfa*32768 from
                ' byte 155. Example: byte 155 "A5" gives Sayfa 2, which becomes 65536. Bytes
                ' 154="12" and 153="3" become "1203" = 4611, so HafizaDur = 70147.
                degerlerihex = HexVeri(154) & HexVeri(153)

                ' Byte 155 supplies the high part of the memory counter: A1..AF map to 0..7. Any
                ' other value leaves Sayfa at 0.
                If HexVeri(155) = "A1" Then Sayfa = 0
                If HexVeri(155) = "A3" Then Sayfa = 1
                If HexVeri(155) = "A5" Then Sayfa = 2
                If HexVeri(155) = "A7" Then Sayfa = 3
                If HexVeri(155) = "A9" Then Sayfa = 4
                If HexVeri(155) = "AB" Then Sayfa = 5
                If HexVeri(155) = "AD" Then Sayfa = 6
                If HexVeri(155) = "AF" Then Sayfa = 7
                Sayfa = Val(Sayfa) * 32768
                HafizaDur = Convert.ToInt32(degerlerihex, 16)

                HafizaDur = Val(HafizaDur) + Val(Sayfa)
                GeciciHafiza = HafizaDur
                Call HafizaDSet(HafizaDur)
                ' The second HafizaDSet call appends " Byte" to the text set by the first call, so
                ' the two calls must stay in this order.
                Call HafizaDSet(HafizaD.Text & " Byte")
                Call HafizaDurumSet(HafizaDur)
                './-------------------------------------
                If Len(HexVeri(147)) = 1 Then HexVeri(147) = "0" & HexVeri(147)
                If Len(HexVeri(148)) = 1 Then HexVeri(148) = "0" & HexVeri(148)
                If Len(HexVeri(149)) = 1 Then HexVeri(149) = "0" & HexVeri(149)
                If Len(HexVeri(151)) = 1 Then HexVeri(151) = "0" & HexVeri(151)
                If Len(HexVeri(152)) = 1 Then HexVeri(152) = "0" & HexVeri(152)
                ' Five fields, with bytes 149, 148 and 147 as the first three, are joined as
                ' xx/xx/xx  xx:xx for SonTarihSet.
                degerlerihex = HexVeri(149) & "/" & HexVeri(148) & "/" & HexVeri(147) & "  " & HexVeri(151) & ":" & HexVeri(152)

                ' An upper-case FF in any of the first four fields disables VeriOku through
                ' VeriOkuEnabSet(False). Nothing in this method turns it back on.
                If HexVeri(149) = "FF" Or HexVeri(148) = "FF" Or HexVeri(147) = "FF" Or HexVeri(151) = "FF" Then VeriOkuEnabSet(False)
                SonTarihSet(degerlerihex)

                './---------------------------------Ekran ayarları-------------------! 

                BirimSet("cm")

                '----------------------------- Limnigraf Rs-485 Baglanacak mı??? ---'
                If Mid(HexVeri(136), 2, 1) = "3" Then BirimSet("cm")
                ' The unit defaults to cm from the call above. The second character of byte 136
                ' can switch it to mm ("0") or 2mm ("4"), and any other character keeps cm. A
                ' single-digit byte 136 has no second character and so keeps cm.
                If Mid(HexVeri(136), 2, 1) = "0" Then BirimSet("mm")
                If Mid(HexVeri(136), 2, 1) = "4" Then BirimSet("2mm")

                ' RS485Set shows "Açık" only when the hex text of byte 136 starts with "B", as in
                ' "B3".
                If Mid(HexVeri(136), 1, 1) = "B" Then
                    RS485Set("Açık")
                Else
                    RS485Set("Kapalı")
                End If

                './---------------------------------Minumum Maksimum-------------------! 


                If Len(HexVeri(143)) = 1 Then HexVeri(143) = "0" & HexVeri(143)
                ' Grid cell 9 gets the value of bytes 144:143 with the two-digit bytes 146 and 145
                ' in brackets. Cell 10 does the same with bytes 140:139 and 142/141.
                degerlerihex = HexVeri(144) & HexVeri(143)
                degerlerihex = Convert.ToInt32(degerlerihex, 16)
                Dim Mindak, minsaat As String

                minsaat = HexVeri(145)
                If Len(minsaat) = 1 Then minsaat = "0" + minsaat
                Mindak = HexVeri(146)
                If Len(Mindak) = 1 Then Mindak = "0" + Mindak
                Liste.Rows(RowDeger).Cells(9).Style.BackColor = Color.Red
                Liste.Rows(RowDeger).Cells(9).Value = degerlerihex & " (" & Mindak & ":" & minsaat & ")"
                Liste.Rows(RowDeger).Cells(9).Style.ForeColor = Color.White
                '---------------------------------------------------!
                If Len(HexVeri(139)) = 1 Then HexVeri(139) = "0" & HexVeri(139)
                degerlerihex = HexVeri(140) & HexVeri(139)
                degerlerihex = Convert.ToInt32(degerlerihex, 16)
                Dim Maxdak, maxsaat As String

                maxsaat = HexVeri(141)
                If Len(maxsaat) = 1 Then maxsaat = "0" + maxsaat
                Maxdak = HexVeri(142)
                If Len(Maxdak) = 1 Then Maxdak = "0" + Maxdak
                Liste.Rows(RowDeger).Cells(10).Style.BackColor = Color.LightBlue
                Liste.Rows(RowDeger).Cells(10).Value = degerlerihex & " (" & Maxdak & ":" & maxsaat & ")"
                Liste.Rows(RowDeger).Cells(10).Style.ForeColor = Color.Black


                '=======================================Maksimum==========================================================

                If Len(HexVeri(143)) = 1 Then HexVeri(143) = "0" & HexVeri(143)
                ' The same bytes 144:143 feed MaksimumSet. A second call then appends " dak:saat"
                ' to the Maksimum text, so the number must be set first.
                degerlerihex = HexVeri(144) & HexVeri(143)

                Call MaksimumSet(Convert.ToInt32(degerlerihex, 16))

                Dim saat, dak As String

                saat = HexVeri(145)
                If Len(saat) = 1 Then saat = "0" + saat
                dak = HexVeri(146)
                If Len(dak) = 1 Then dak = "0" + dak

                Call MaksimumSet(Maksimum.Text & " " & dak & ":" & saat)
                '======================================Minumum==========================================================

                If Len(HexVeri(139)) = 1 Then HexVeri(139) = "0" & HexVeri(139)
                ' MinumumSet follows the same two-step pattern with bytes 140:139 and times from
                ' 142 and 141.
                degerlerihex = HexVeri(140) & HexVeri(139)

                Call MinumumSet(Convert.ToInt32(degerlerihex, 16))


                saat = HexVeri(141)
                If Len(saat) = 1 Then saat = "0" + saat
                dak = HexVeri(142)
                If Len(dak) = 1 Then dak = "0" + dak


                Call MinumumSet(Minumum.Text & " " & dak & ":" & saat)
                ' Byte 156 is decoded again without the single-digit check above. Verigecici keeps
                ' the bit string. Each set flag at positions 3 to 6 raises AlarmresSet, and the
                ' last one set decides AlarmSet's text and AlarmTipi.
                alarmdurum1 = DecVeri(156)
                alarmdurum1 = LongToBinary(alarmdurum1, True)
                Verigecici = alarmdurum1
                If Mid(alarmdurum1, 3, 1) = "1" Then
                    Call AlarmresSet(True)
                    Call AlarmSet("Taşkın Alarm")
                    AlarmTipi = "Yuksek"
                End If
                If Mid(alarmdurum1, 4, 1) = "1" Then
                    Call AlarmresSet(True)
                    Call AlarmSet("Düşük Alarm")
                    AlarmTipi = "Dusuk"
                End If
                If Mid(alarmdurum1, 5, 1) = "1" Then
                    Call AlarmresSet(True)
                    Call AlarmSet("Hızlı Yukselim Alarm")
                    AlarmTipi = "Hizli"
                End If
                If Mid(alarmdurum1, 6, 1) = "1" Then
                    Call AlarmresSet(True)
                    Call AlarmSet("Liminigraf Batarya Alarm")
                    AlarmTipi = "Batarya"
                End If
                If Mid(alarmdurum1, 8, 1) = "1" Then

                End If

                ' Any error in the battery part is swallowed here, so decoding goes on with the
                ' Eşel values.
                Try

                    Dim volt, vdurum As String

                    vdurum = DecVeri(157)
                    vdurum = LongToBinary(vdurum, True)


                    volt = "375"
                    ' Byte 157 holds the low eight bits of the reading. A "1" is put in front,
                    ' which adds 256, unless character 3 of its bit string is "1". For example
                    ' "A0" becomes "1A0" = 416.
                    If Len(HexVeri(157)) = 1 Then HexVeri(157) = "0" & HexVeri(157)
                    If Mid(vdurum, 3, 1) = "1" Then
                    Else
                        HexVeri(157) = "1" & HexVeri(157)
                    End If

                    volt = Convert.ToInt32(HexVeri(157), 16)
                    ' The voltage is 2560 / (1024 - raw). Raw 416 gives 2560/608 = 4.210526, so
                    ' PilVoltSet gets "4.21". Raw 160 gives 2.962963, so it gets "2.96".
                    volt = Format(2560 / (1024 - Val(volt)), "0.000000")
                    Call PilVoltSet(Mid(volt, 1, 4))
                    ' vdurum joins the digit before the decimal separator with the first two
                    ' digits after it, so "4.210526" gives "421". This assumes a single digit
                    ' before the separator.
                    vdurum = Mid(volt, 1, 1) & Mid(volt, 3, 2)

                    Call PilDurumuSet(vdurum)


                    ' The thresholds rise in order and later matches overwrite earlier ones, so
                    ' the highest one passed wins. At 315 or below the lowest text stays.
                    Call PilDurumSet("Pili Değiştirin")
                    If vdurum > 315 Then Call PilDurumSet("Pili Değiştirin")
                    If vdurum > 325 Then Call PilDurumSet("Kotü")
                    If vdurum > 335 Then Call PilDurumSet("İyi")
                    If vdurum > 345 Then Call PilDurumSet("Çok İyi")
                    If vdurum > 358 Then Call PilDurumSet("Mükemmel")
                Catch ex As Exception
                End Try

                '---------------------Eşel---------------------------------------------------!

                If Len(HexVeri(20)) = 1 Then HexVeri(20) = "0" & HexVeri(20)
                Dim adres As Integer = 7
                ' The Eşel value is bytes 21:20. The next three settings take single bytes 22, 23
                ' and 31 as they are.
                degerlerihex = HexVeri(21) & HexVeri(20)

                Call EselSet(Convert.ToInt32(degerlerihex, 16))
                Call OrtUrtSet(DecVeri(22))
                Call AralikSet(DecVeri(23))
                Call BolenSet(DecVeri(31))

                '-------------------Kurulum---------------------------------!


                If Len(HexVeri(11)) = 1 Then HexVeri(11) = "0" & HexVeri(11)
                If Len(HexVeri(10)) = 1 Then HexVeri(10) = "0" & HexVeri(10)
                If Len(HexVeri(9)) = 1 Then HexVeri(9) = "0" & HexVeri(9)
                If Len(HexVeri(13)) = 1 Then HexVeri(13) = "0" & HexVeri(13)
                If Len(HexVeri(14)) = 1 Then HexVeri(14) = "0" & HexVeri(14)

                ' The setup timestamp comes from bytes 11, 10, 9, 13 and 14. Kurulumyil takes
                ' characters 7-8, which is the third field (byte 9).
                degerlerihex = HexVeri(11) & "/" & HexVeri(10) & "/" & HexVeri(9) & "  " & HexVeri(13) & ":" & HexVeri(14)
                Kurulumyil = Mid(degerlerihex, 7, 2)
                GunSayisi = degerlerihex

                ' gunhesapla runs after GunSayisi holds the new timestamp string. KurTar is set
                ' only after that.
                Call gunhesapla()
                KurTarih = degerlerihex
                Call KurTarSet(degerlerihex)


                Dim turkhavza, bekirhavza As String
                ' Havza.Text is zero-padded to three characters, so "7" becomes "007". A value
                ' longer than three characters leaves bekirhavza unassigned.
                If Len(Havza.Text) = 3 Then bekirhavza = Havza.Text
                If Len(Havza.Text) = 2 Then bekirhavza = "0" & Havza.Text
                If Len(Havza.Text) = 1 Then bekirhavza = "00" & Havza.Text

                ' Istasyom.Text is zero-padded to five characters, so "123" becomes "00123".
                ' HafizaDosyaAdi then joins these codes with KurTar's first three two-character
                ' fields in reverse order, so "AA/BB/CC" gives "CCBBAA".
                If Len(Istasyom.Text) = 5 Then turkhavza = Istasyom.Text
                If Len(Istasyom.Text) = 4 Then turkhavza = "0" & Istasyom.Text
                If Len(Istasyom.Text) = 3 Then turkhavza = "00" & Istasyom.Text
                If Len(Istasyom.Text) = 2 Then turkhavza = "000" & Istasyom.Text
                If Len(Istasyom.Text) = 1 Then turkhavza = "0000" & Istasyom.Text

                '---------------------------------------------------------------------------------------------------!
                HafizaDosyaAdi = KlasorAdi.Text & "\" & bekirhavza & "-" & turkhavza & "-" & Mid(KurTar.Text, 7, 2) & Mid(KurTar.Text, 4, 2) & Mid(KurTar.Text, 1, 2) & ".txt"
                '---------------------------------------------------------------------------------------------------!

                degerlerihex = HexVeri(11) & "/" & HexVeri(10) & "/" & HexVeri(9)
                ' Cell C8 gets only the date part of the setup timestamp, without the time.
                Liste.Rows(RowDeger).Cells("C8").Value = degerlerihex

                '------------------------------------Sıfırianlık--------------------------------------------------------!
                If Len(HexVeri(163)) = 1 Then HexVeri(163) = "0" & HexVeri(163)
                ' LimTarSet gets a timestamp from bytes 163, 162, 161, 165 and 166. Byte 164 is
                ' not used.
                If Len(HexVeri(162)) = 1 Then HexVeri(162) = "0" & HexVeri(162)
                If Len(HexVeri(161)) = 1 Then HexVeri(161) = "0" & HexVeri(161)
                If Len(HexVeri(165)) = 1 Then HexVeri(165) = "0" & HexVeri(165)
                If Len(HexVeri(166)) = 1 Then HexVeri(166) = "0" & HexVeri(166)

                degerlerihex = HexVeri(163) & "/" & HexVeri(162) & "/" & HexVeri(161) & "  " & HexVeri(165) & ":" & HexVeri(166)
                Call LimTarSet(degerlerihex)
                '------------------------------Sıfırianlık-----------------------------!
                If Len(HexVeri(137)) = 1 Then HexVeri(137) = "0" & HexVeri(137)
                ' From here degerlerihex holds the current level from bytes 138:137 as decimal
                ' text. It is shown in C9 and reused below for the file offset and AnlikSev.
                degerlerihex = HexVeri(138) & HexVeri(137)
                degerlerihex = Convert.ToInt32(degerlerihex, 16)
                Liste.Rows(RowDeger).Cells("C9").Value = degerlerihex
                Liste.Rows(RowDeger).Cells("C9").Style.BackColor = Color.GreenYellow

                Dim hafizayol As String
                ' The .DAT path is built from the same padded codes, for example "E00" & "007" &
                ' "00123" & ".DAT".
                hafizayol = "C:\Limdat\E00" & bekirhavza & turkhavza & ".DAT"

                Liste.Rows(RowDeger).Cells("C7").Style.BackColor = Color.LightSteelBlue
                ' C7 keeps "Yok" when the file is missing or any read below throws.
                Liste.Rows(RowDeger).Cells("C7").Value = "Yok"

                Try
                    If IO.File.Exists(hafizayol) = True Then
                        Dim Dosya As Byte() = My.Computer.FileSystem.ReadAllBytes(hafizayol)
                        Dim seviyememori As String = ""
                        Dim haf As Integer
                        Dim dosyaise As Integer

                        ' Each level seems to have a 5-byte slot after a 562-byte offset. A level
                        ' of 100 gives dosyaise = 1062, and bytes at indexes 1061 to 1064 are
                        ' read.
                        dosyaise = (5 * (degerlerihex)) + 562

                        For haf = dosyaise - 1 To dosyaise - 1
                            seviyememori = Dosya(haf) + Dosya(haf + 1) + Dosya(haf + 2) + Dosya(haf + 3)

                        Next haf

                        ' The four bytes are taken as characters and shown in C7 as they are.
                        seviyememori = Convert.ToChar(Dosya(dosyaise - 1)) & Convert.ToChar(Dosya(dosyaise)) & Convert.ToChar(Dosya(dosyaise + 1)) & Convert.ToChar(Dosya(dosyaise + 2))


                        Liste.Rows(RowDeger).Cells("C7").Value = seviyememori
                    End If
                Catch ex As Exception

                End Try
                ' AnlikSev first shows the raw value. With eksicek set, a five-digit value
                ' starting with "65" is read as negative. 65436 becomes 65536 - 65436 = 100, which
                ' is then shown as "-100".
                Call AnlikSevSet(degerlerihex)
                If eksicek = True Then
                    If Len(degerlerihex) = 5 Then
                        If Mid(degerlerihex, 1, 2) = 65 Then
                            Call AnlikSevSet(Val(65536) - Val(degerlerihex))
                            Call AnlikSevSet("-" & AnlikSev.Text)
                        Else
                            Call AnlikSevSet(degerlerihex)
                        End If
                    Else
                        Call AnlikSevSet(degerlerihex)
                    End If
                End If
                './---------------------Alarm Üst Alt Göster----------------------------!
                alarmayar = DecVeri(25)
                ' Each box is ticked when its bit is set and cleared when it is clear.
                alarmayar = LongToBinary(alarmayar, True)
                If Mid(alarmayar, 3, 1) = "1" Then UstCheckSet(True) Else UstCheckSet(False)
                If Mid(alarmayar, 4, 1) = "1" Then AltCheckSet(True) Else AltCheckSet(False)
                If Mid(alarmayar, 5, 1) = "1" Then HizliCheckSet(True) Else HizliCheckSet(False)

                If Len(HexVeri(29)) = 1 Then HexVeri(29) = "0" & HexVeri(29)
                ' The three alarm limits are the 16-bit values of bytes 30:29 (upper), 28:27
                ' (lower) and 6:5 (rapid-rise).
                degerlerihex = HexVeri(30) & HexVeri(29)
                degerlerihex = Convert.ToInt32(degerlerihex, 16)

                Call UstAlarmSet(degerlerihex)

                If Len(HexVeri(27)) = 1 Then HexVeri(27) = "0" & HexVeri(27)
                degerlerihex = HexVeri(28) & HexVeri(27)
                degerlerihex = Convert.ToInt32(degerlerihex, 16)

                Call AltAlarmSet(degerlerihex)

                If Len(HexVeri(5)) = 1 Then HexVeri(5) = "0" & HexVeri(5)
                degerlerihex = HexVeri(6) & HexVeri(5)
                degerlerihex = Convert.ToInt32(degerlerihex, 16)

                Call HizAlarmSet(degerlerihex)

                '---------------------------------------------------------------------------------------------------!

                If Len(HexVeri(64)) = 1 Then HexVeri(64) = "0" & HexVeri(64)
                If Len(HexVeri(63)) = 1 Then HexVeri(63) = "0" & HexVeri(63)
                If Len(HexVeri(62)) = 1 Then HexVeri(62) = "0" & HexVeri(62)
                If Len(HexVeri(66)) = 1 Then HexVeri(66) = "0" & HexVeri(66)
                If Len(HexVeri(67)) = 1 Then HexVeri(67) = "0" & HexVeri(67)

                ' Five timestamp slots start at bytes 62, 68, 74, 80 and 86, six bytes apart, with
                ' the fourth byte of each slot unused. A first field of "FF" marks an empty slot
                ' and clears the matching VerTar display.
                degerlerihex = HexVeri(64) & "/" & HexVeri(63) & "/" & HexVeri(62) & "  " & HexVeri(66) & ":" & HexVeri(67)
                If Mid(degerlerihex, 1, 2) = "FF" Then
                    Call VerTar1Set("")
                Else
                    Call VerTar1Set(degerlerihex)
                End If
                '-----------------------------------------Sırka 2--------------------------------------------------------'
                If Len(HexVeri(70)) = 1 Then HexVeri(70) = "0" & HexVeri(70)
                If Len(HexVeri(69)) = 1 Then HexVeri(69) = "0" & HexVeri(69)
                If Len(HexVeri(68)) = 1 Then HexVeri(68) = "0" & HexVeri(68)
                If Len(HexVeri(72)) = 1 Then HexVeri(72) = "0" & HexVeri(72)
                If Len(HexVeri(73)) = 1 Then HexVeri(73) = "0" & HexVeri(73)

                degerlerihex = HexVeri(70) & "/" & HexVeri(69) & "/" & HexVeri(68) & "  " & HexVeri(72) & ":" & HexVeri(73)
                If Mid(degerlerihex, 1, 2) = "FF" Then
                    Call VerTar2Set("")
                Else
                    Call VerTar2Set(degerlerihex)
                End If

                '-----------------------------------------Sırka 3--------------------------------------------------------'


                If Len(HexVeri(76)) = 1 Then HexVeri(76) = "0" & HexVeri(76)
                If Len(HexVeri(75)) = 1 Then HexVeri(75) = "0" & HexVeri(75)
                If Len(HexVeri(74)) = 1 Then HexVeri(74) = "0" & HexVeri(74)
                If Len(HexVeri(78)) = 1 Then HexVeri(78) = "0" & HexVeri(78)
                If Len(HexVeri(79)) = 1 Then HexVeri(79) = "0" & HexVeri(79)

                degerlerihex = HexVeri(76) & "/" & HexVeri(75) & "/" & HexVeri(74) & "  " & HexVeri(78) & ":" & HexVeri(79)
                If Mid(degerlerihex, 1, 2) = "FF" Then
                    Call VerTar3Set("")
                Else
                    Call VerTar3Set(degerlerihex)
                End If
                '-----------------------------------------Sırka 4--------------------------------------------------------'


                If Len(HexVeri(82)) = 1 Then HexVeri(82) = "0" & HexVeri(82)
                If Len(HexVeri(81)) = 1 Then HexVeri(81) = "0" & HexVeri(81)
                If Len(HexVeri(80)) = 1 Then HexVeri(80) = "0" & HexVeri(80)
                If Len(HexVeri(84)) = 1 Then HexVeri(84) = "0" & HexVeri(84)
                If Len(HexVeri(85)) = 1 Then HexVeri(85) = "0" & HexVeri(85)

                degerlerihex = HexVeri(82) & "/" & HexVeri(81) & "/" & HexVeri(80) & "  " & HexVeri(84) & ":" & HexVeri(85)
                If Mid(degerlerihex, 1, 2) = "FF" Then
                    Call VerTar4Set("")
                Else
                    Call VerTar4Set(degerlerihex)
                End If

                '-----------------------------------------Sırka 5--------------------------------------------------------'


                If Len(HexVeri(88)) = 1 Then HexVeri(88) = "0" & HexVeri(88)
                If Len(HexVeri(87)) = 1 Then HexVeri(87) = "0" & HexVeri(87)
                If Len(HexVeri(86)) = 1 Then HexVeri(86) = "0" & HexVeri(86)
                If Len(HexVeri(90)) = 1 Then HexVeri(90) = "0" & HexVeri(90)
                If Len(HexVeri(91)) = 1 Then HexVeri(91) = "0" & HexVeri(91)

                degerlerihex = HexVeri(88) & "/" & HexVeri(87) & "/" & HexVeri(86) & "  " & HexVeri(90) & ":" & HexVeri(91)
                If Mid(degerlerihex, 1, 2) = "FF" Then
                    Call VerTar5Set("")
                Else
                    Call VerTar5Set(degerlerihex)
                End If

                '-----------------------------------------Ring--Yağmur Sayac Değerleri Hafızalar--------------------------------------------------------'
                If Len(HexVeri(34)) = 1 Then HexVeri(34) = "0" & HexVeri(34)
                If Len(HexVeri(32)) = 1 Then HexVeri(32) = "0" & HexVeri(32)
                If Len(HexVeri(33)) = 1 Then HexVeri(33) = "0" & HexVeri(33)
                If Len(HexVeri(36)) = 1 Then HexVeri(36) = "0" & HexVeri(36)
                If Len(HexVeri(37)) = 1 Then HexVeri(37) = "0" & HexVeri(37)

                ' The five Ring slots use the same six-byte layout starting at byte 32, and an
                ' "FF" first field again clears the display.
                degerlerihex = HexVeri(34) & "/" & HexVeri(33) & "/" & HexVeri(32) & "  " & HexVeri(36) & ":" & HexVeri(37)
                If Mid(degerlerihex, 1, 2) = "FF" Then
                    Call Ring1Set("")
                Else
                    Call Ring1Set(degerlerihex)
                End If

                '-----------------------------------------Ring--Yağmur Sayac Değerleri Hafızalar--------------------------------------------------------'

                If Len(HexVeri(39)) = 1 Then HexVeri(39) = "0" & HexVeri(39)
                If Len(HexVeri(40)) = 1 Then HexVeri(40) = "0" & HexVeri(40)
                If Len(HexVeri(38)) = 1 Then HexVeri(38) = "0" & HexVeri(38)
                If Len(HexVeri(42)) = 1 Then HexVeri(42) = "0" & HexVeri(42)
                If Len(HexVeri(43)) = 1 Then HexVeri(43) = "0" & HexVeri(43)

                degerlerihex = HexVeri(40) & "/" & HexVeri(39) & "/" & HexVeri(38) & "  " & HexVeri(42) & ":" & HexVeri(43)
                If Mid(degerlerihex, 1, 2) = "FF" Then
                    Call Ring2Set("")
                Else
                    Call Ring2Set(degerlerihex)
                End If


                '-----------------------------------------Ring--Yağmur Sayac Değerleri Hafızalar--------------------------------------------------------'
                If Len(HexVeri(46)) = 1 Then HexVeri(46) = "0" & HexVeri(46)
                If Len(HexVeri(45)) = 1 Then HexVeri(45) = "0" & HexVeri(45)
                If Len(HexVeri(44)) = 1 Then HexVeri(44) = "0" & HexVeri(44)
                If Len(HexVeri(48)) = 1 Then HexVeri(48) = "0" & HexVeri(48)
                If Len(HexVeri(49)) = 1 Then HexVeri(49) = "0" & HexVeri(49)

                degerlerihex = HexVeri(46) & "/" & HexVeri(45) & "/" & HexVeri(44) & "  " & HexVeri(48) & ":" & HexVeri(49)
                If Mid(degerlerihex, 1, 2) = "FF" Then
                    Call Ring3Set("")
                Else
                    Call Ring3Set(degerlerihex)
                End If
                '-----------------------------------------Ring--Yağmur Sayac Değerleri Hafızalar--------------------------------------------------------'
                If Len(HexVeri(52)) = 1 Then HexVeri(52) = "0" & HexVeri(52)
                If Len(HexVeri(51)) = 1 Then HexVeri(51) = "0" & HexVeri(51)
                If Len(HexVeri(50)) = 1 Then HexVeri(50) = "0" & HexVeri(50)
                If Len(HexVeri(54)) = 1 Then HexVeri(54) = "0" & HexVeri(54)
                If Len(HexVeri(55)) = 1 Then HexVeri(55) = "0" & HexVeri(55)

                degerlerihex = HexVeri(52) & "/" & HexVeri(51) & "/" & HexVeri(50) & "  " & HexVeri(54) & ":" & HexVeri(55)
                If Mid(degerlerihex, 1, 2) = "FF" Then
                    Call Ring4Set("")
                Else
                    Call Ring4Set(degerlerihex)
                End If
                '-----------------------------------------Ring--Yağmur Sayac Değerleri Hafızalar--------------------------------------------------------'
                If Len(HexVeri(58)) = 1 Then HexVeri(58) = "0" & HexVeri(58)
                If Len(HexVeri(57)) = 1 Then HexVeri(57) = "0" & HexVeri(57)
                If Len(HexVeri(56)) = 1 Then HexVeri(56) = "0" & HexVeri(56)
                If Len(HexVeri(60)) = 1 Then HexVeri(60) = "0" & HexVeri(60)
                If Len(HexVeri(61)) = 1 Then HexVeri(61) = "0" & HexVeri(61)

                degerlerihex = HexVeri(58) & "/" & HexVeri(57) & "/" & HexVeri(56) & "  " & HexVeri(60) & ":" & HexVeri(61)
                If Mid(degerlerihex, 1, 2) = "FF" Then
                    Call Ring5Set("")
                Else
                    Call Ring5Set(degerlerihex)
                End If

                If Len(HexVeri(168)) = 1 Then HexVeri(168) = "0" & HexVeri(168)
                ' The serial number is bytes 169:168 in decimal and goes to cell C3.
                degerlerihex = HexVeri(169) & HexVeri(168)
                degerlerihex = Convert.ToInt32(degerlerihex, 16)
                CihazType = "Optik"
                Liste.Rows(RowDeger).Cells("C3").Value = degerlerihex
                ' Byte 170 chooses the type text: 17 or 11 gives Optik and 33 gives Basinc. For
                ' any other value CihazType stays "Optik" and SeriNoSet is not called.
                If DecVeri(170) = "17" Or DecVeri(170) = "11" Then Call SeriNoSet(degerlerihex & "   Optik Kodlu Limnigraf")
                If DecVeri(170) = "33" Then
                    Call SeriNoSet(degerlerihex & "   Basınc Sensörlü Limnigraf")
                    CihazType = "Basinc"
                End If

                ' When veriokut is set, the Limnigraf tab is brought to front.
                If veriokut = True Then
                    İstasyonList.SelectedTab = Limnigraf
                End If

                ' The transfer step runs only when LimnigrafBilgi is False. Otherwise decoding
                ' ends here.
                If Not LimnigrafBilgi Then


                    If DataCheck.Checked Then

                        OnlineDatatrans = True
                        Try

                            ' The timer is armed before "D" is sent, so ZamanAsimi can end a
                            ' transfer that gets no reply.
                            Thread.Sleep(1000)
                            ZamanAsimi.Enabled = True
                            msg = Encoding.ASCII.GetBytes("D")
                            sender.Send(msg)


                        Catch ex As Exception
                            ' If the send fails, OnlineDatatrans is cleared and ZamanAsimi stays
                            ' enabled.
                            OnlineDatatrans = False

                        End Try
                    Else
                        ' Without online transfer, the counters are reset and entries 0 to 999999
                        ' of Dosyaveri are cleared before Tekrar is called.
                        IslemYapma = False
                        Dosyaheceadedi = 0
                        datahece = 0

                        For i As Integer = 0 To 999999
                            Dosyaveri(i) = ""
                        Next i
                        GPRSVeriAktaracak = False


                        Call Tekrar()
                    End If


                End If
            Catch ex As Exception
                ' Any error while decoding clears Bag. Nothing more happens when veriokut is set.
                ' Otherwise Tekrar or ModemKapat runs, chosen by LimnigrafBilgi.
                Bag = False
                If Not veriokut Then
                    If Not LimnigrafBilgi Then
                        Liste.Rows(RowDeger).Cells("C16").Value = "Lim. Kontrol Edin"
                        Call Tekrar()
                    Else
                        Call ModemKapat()

                    End If
                End If
            End Try
        Else
            ' A wrong header gets the same handling, but Bag stays True and veriokut is not
            ' checked.
            If Not LimnigrafBilgi Then
                Liste.Rows(RowDeger).Cells("C16").Value = "Lim. Kontrol Edin"
                Call Tekrar()
            Else
                Call ModemKapat()

            End If

        End If
    End Sub

End Class
