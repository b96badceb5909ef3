Imports System.IO.Ports

Partial Public Class AnaSayfa1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs on each DataTime tick in two stages, which share the DecVeri and HexVeri arrays and the
    ''' zamanasimis flag. The first stage decodes the raw bytes. The second stage stores the payload
    ''' or finishes the transfer.
    ''' </summary>
    Private Sub DataTime_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataTime.Tick
        Dim Sayac As Integer
        Dim Calloop As Integer
        veriokut = 0

        ReadTime.Enabled = 0
        Timeout.Enabled = 1
        Dim veribilgi As String = 0

        ' Does nothing until at least one byte has arrived and SeriTimesay has passed 1.
        If I > 0 And SeriTimesay > 1 Then
            Try
                zamanasimis = False
                ' Only the first seven slots are cleared. Higher slots keep the previous block's
                ' values unless this block's bytes overwrite them.
                DecVeri(0) = 0
                DecVeri(1) = 0
                DecVeri(2) = 0
                DecVeri(3) = 0
                DecVeri(4) = 0
                DecVeri(5) = 0
                DecVeri(6) = 0
                HexVeri(0) = 0
                HexVeri(1) = 0
                HexVeri(2) = 0
                HexVeri(3) = 0
                HexVeri(4) = 0
                HexVeri(5) = 0
                HexVeri(6) = 0

                DataEksik = 0
                GirmeD = 0

                Dim veri As String = 0
                StVeri = Nothing
                Dim I2, I3 As Integer
                I2 = 0
                I3 = 1
                ' Each received byte is kept three ways: as a character in StVeri, as its decimal
                ' value in DecVeri, and as unpadded uppercase hex in HexVeri (10 gives "A").
                For I2 = 1 To I
                    StVeri = StVeri + Chr(GelenByteVeri(I3 - 1))
                    DecVeri(I3 - 1) = CDec(GelenByteVeri(I3 - 1).ToString)
                    HexVeri(I3 - 1) = GelenByteVeri(I3 - 1).ToString("X")
                    I3 = I3 + 1
                Next I2

                rc = Len(StVeri)

                GelenBilgi.Text = StVeri

                ' Resetting the count and SeriTimesay makes the next tick wait for a fresh block.
                I = 0
                SeriTimesay = 0

                Calloop = 0
                If Not (ModemKuruldu) Then
                    ' A first byte of 68 marks a header whose bytes 1 and 2 hold a 16-bit length,
                    ' high byte second.
                    If DecVeri(0) = 68 Then

                        ' The low byte must be two hex digits before it is joined. With bytes
                        ' 1=0x05 and 2=0x01, "1" & "05" gives "105" = 261, but without padding
                        ' "15" would give 21.
                        If HexVeri(1) = "0" Then HexVeri(1) = "00"
                        If Len(HexVeri(1)) = "1" Then HexVeri(1) = "0" & HexVeri(1)
                        veri = "" & HexVeri(2) & HexVeri(1) & ""

                        DataEksik = 1
                        veri = Convert.ToInt32(veri, 16)
                    Else
                        Calloop = 0
                        ' Searches the first eight bytes for 68 and reads the byte after it as a
                        ' count. When the count is above Sayac, SeriTimesay is counted up to 1000,
                        ' which gives a short busy delay.
                        While Calloop <= 7
                            If DecVeri(Calloop) = 68 Then

                                Calloop = Calloop + 1

                                veri = HexVeri(Calloop)
                                veri = Convert.ToInt32(veri, 16)
                                If Sayac < Val(veri) Then
                                    SeriTimesay = 0
                                    While SeriTimesay <= 999
                                        SeriTimesay = SeriTimesay + 1
                                    End While
                                End If
                            End If
                            Calloop = Calloop + 1
                        End While
                    End If
                    If DataEksik = True Then
                        If Sayac < Val(veri) Then
                            SeriTimesay = 0
                            While SeriTimesay <= 999
                                SeriTimesay = SeriTimesay + 1
                            End While
                        End If
                    End If
                End If
                Timeout.Enabled = 1
            Catch ex As Exception
                Timeout.Enabled = True
                ReadTime.Enabled = False
                DataTime.Enabled = False
                zamanasimis = True
                GirmeD = True
                If ModemKuruldu Then
                    MsgBox("Not Connect Modem", MsgBoxStyle.Exclamation)

                    ' Sends the Hayes escape sequence to reach command mode, waits through a short
                    ' counting loop, then sends ATH to hang up.
                    SerialPort.Write("+++AT" + Chr(13))

                    SeriTimesay = 0
                    While SeriTimesay <= 999
                        SeriTimesay = SeriTimesay + 1
                    End While
                    SerialPort.Write("ATH" + Chr(13))
                End If

            End Try

            Timeout.Enabled = False
            rc = 0


            Try
                Dim Ustsinirin_ustune_cikmis As Boolean = False

                ' A failure in the first stage clears the flag, stops the timers and leaves the
                ' tick without storing anything.
                If zamanasimis Then
                    zamanasimis = 0
                    Timeout.Enabled = 0
                    DataTime.Enabled = 0
                    ReadTime.Enabled = 0
                    Exit Sub
                End If
                ' A header with a zero length (68, 0, 0) means no more blocks follow, so the
                ' transfer is finalised here.
                If DecVeri(0) = "68" And DecVeri(1) = "0" And DecVeri(2) = "0" Then
ustsinirin_ustune_cikmis:
                    DataTime.Enabled = 0
                    ModemZaman.Text = 120
                    Timeout.Enabled = 0

                    ' An "S" entry is appended after the last payload value before DosyaOl is
                    ' called.
                    Dosyaveri(Dosyaheceadedi) = "S"
                    Dosyaheceadedi = Dosyaheceadedi + 1
                    SerialPort.Write("CA")

                    Timeout.Enabled = 0
                    Veribar.Value = Veribar.Maximum
                    Call DosyaOl()

                    Dosyaheceadedi = 0
                    datahece = 0
                    AktarDurdur.Visible = 0
                    VeriOku.Enabled = 1

                    ' Clears slots 0 to 999999, so Dosyaveri must hold at least a million entries.
                    ' The next transfer then starts from an empty buffer.
                    Dim Forsilor As Integer
                    Forsilor = 0
                    While Forsilor <= 999999

                        Dosyaveri(Forsilor) = ""
                        Forsilor = Forsilor + 1
                    End While
                Else
                    Dim veri As String
                    If HexVeri(1) = "0" Then HexVeri(1) = "00"
                    If Len(HexVeri(1)) = "1" Then HexVeri(1) = "0" & HexVeri(1)

                    ' Same length decoding as in the first stage. For example, bytes 0x2C and 0x01
                    ' give "12C" = 300 payload bytes.
                    veri = HexVeri(2) & HexVeri(1)

                    veri = Convert.ToInt32(veri, 16)
                    datahece = veri

                    ' Datasayisi keeps a running total of payload bytes across all blocks.
                    Datasayisi += datahece

                    ' Veribar.Value raises an error if the total goes past Maximum. The empty
                    ' Catch ignores that, so the transfer continues.
                    Try
                        VeriBardeger = Val(veri) + Val(VeriBardeger)
                        Veribar.Value = Val(VeriBardeger)
                    Catch ex As Exception

                    End Try

                    Dim I5 As Integer
                    I5 = 3

                    Dim dec(4) As String
                    Kayitdeger = 1 + Kayitdeger
                    ' The loop is inclusive, so it copies datahece+1 values, starting at
                    ' DecVeri(3) just after the three header bytes.
                    For blokNo As Integer = 0 To datahece

                        Dosyaveri(Dosyaheceadedi) = DecVeri(I5)

                        veri = DecVeri(I5)
                        dec(0) = Dosyaveri(Dosyaheceadedi)
                        Dim veri_sayisi_3 As Integer = Len(Dosyaveri(Dosyaheceadedi))

                        ' Pads each value to three digits: 7 becomes "007", 45 becomes "045", 200
                        ' stays "200".
                        If veri_sayisi_3 = 3 Then
                            Dosyaveri(Dosyaheceadedi) = dec(0)
                        End If
                        If veri_sayisi_3 = 2 Then
                            Dosyaveri(Dosyaheceadedi) = "0" & dec(0)
                        End If
                        If veri_sayisi_3 = 1 Then
                            Dosyaveri(Dosyaheceadedi) = "00" & dec(0)
                        End If

                        I5 = I5 + 1
                        Dosyaheceadedi = Dosyaheceadedi + 1
                    Next blokNo
                    ' The loop advances Dosyaheceadedi datahece+1 times. Stepping back one means
                    ' the next block's first value overwrites this block's last slot.
                    Dosyaheceadedi = Dosyaheceadedi - 1
                    ModemZaman.Text = 120
                    StVeri = Nothing
                    ' "CA" acknowledges the block. ModemZaman and the re-enabled Timeout then wait
                    ' for the next one.
                    SerialPort.Write("CA")

                    Timeout.Enabled = 0

                    Blok.Text = BlokSay & ". Blok"

                    BlokSay = BlokSay + 1

                    ' Clearing the header bytes keeps a stale 68 from being read as a new header.
                    DecVeri(0) = "0"
                    DecVeri(1) = "0"


                    If Ustsinirin_ustune_cikmis = True Then
                        GoTo ustsinirin_ustune_cikmis
                    End If
                    Timeout.Enabled = 1
                End If
            Catch ex As Exception
                ' Any error while storing a block, such as a payload index past the received
                ' bytes, stops all timers, restores the buttons and reports incomplete data.
                ReadTime.Enabled = 0
                Timeout.Enabled = 0
                DataTime.Enabled = 0

                AktarDurdur.Visible = 0
                VeriOku.Enabled = 1

                MsgBox("#HATA06#  Limnigrafdan Bilgi Eksik Geldi", vbInformation)

                Exit Sub
            End Try
        End If


    End Sub

    ''' <summary>
    ''' Turns GunSayisi from a string with the day at characters 1–2 and the month at 4–5 into a day
    ''' of the year. It adds the days of the earlier months of a 365-day year.
    ''' </summary>
    Private Sub gunhesapla()
        Dim tarih As String

        tarih = GunSayisi
        ' For example, "15.03" gives 59 + 15 = 74. January keeps the two-character day string as
        ' it is, and an unrecognised month leaves GunSayisi unchanged.
        If Mid(tarih, 4, 2) = "01" Then
            GunSayisi = Mid(tarih, 1, 2)
        End If
        If Mid(tarih, 4, 2) = "02" Then
            GunSayisi = Val(31) + Val(Mid(tarih, 1, 2))
        End If
        If Mid(tarih, 4, 2) = "03" Then
            GunSayisi = Val(59) + Val(Mid(tarih, 1, 2))
        End If
        If Mid(tarih, 4, 2) = "04" Then
            GunSayisi = Val(90) + Val(Mid(tarih, 1, 2))
        End If
        If Mid(tarih, 4, 2) = "05" Then
            GunSayisi = Val(120) + Val(Mid(tarih, 1, 2))
        End If
        If Mid(tarih, 4, 2) = "06" Then
            GunSayisi = Val(151) + Val(Mid(tarih, 1, 2))
        End If
        If Mid(tarih, 4, 2) = "07" Then
            GunSayisi = Val(181) + Val(Mid(tarih, 1, 2))
        End If
        If Mid(tarih, 4, 2) = "08" Then
            GunSayisi = Val(212) + Val(Mid(tarih, 1, 2))
        End If
        If Mid(tarih, 4, 2) = "09" Then
            GunSayisi = Val(243) + Val(Mid(tarih, 1, 2))
        End If
        If Mid(tarih, 4, 2) = "10" Then
            GunSayisi = Val(273) + Val(Mid(tarih, 1, 2))
        End If
        If Mid(tarih, 4, 2) = "11" Then
            GunSayisi = Val(304) + Val(Mid(tarih, 1, 2))
        End If
        If Mid(tarih, 4, 2) = "12" Then
            GunSayisi = Val(334) + Val(Mid(tarih, 1, 2))
        End If


    End Sub
    ''' <summary>
    ''' Copies five records from DecVeri 34–63 into Dosyaveri 36–65, six slots per record. Each
    ''' record's first three bytes go in reverse order, then a fixed "000", then the bytes at
    ''' offsets 4 and 5. Offset 3 is skipped.
    ''' </summary>
    Private Sub VRingKaydet()
        Dim I2, I3, Dj As Integer
        I2 = 0
        I3 = 0
        ' Dj is also increased inside the loop, so the body runs five times (Dj = 0, 2, 4, 6, 8),
        ' with I2 and I3 moving by 6 each time.
        For Dj = 0 To 9
            ' Values that are not one to three characters long, such as an empty string, leave the
            ' target slot unchanged.
            If Len(DecVeri(36 + I2)) = 1 Then Dosyaveri(36 + I3) = "00" + DecVeri(36 + I2)
            If Len(DecVeri(36 + I2)) = 2 Then Dosyaveri(36 + I3) = "0" + Mid(DecVeri(36 + I2), 1, 2)
            If Len(DecVeri(36 + I2)) = 3 Then Dosyaveri(36 + I3) = DecVeri(36 + I2)

            If Len(DecVeri(35 + I2)) = 1 Then Dosyaveri(37 + I3) = "00" + DecVeri(35 + I2)
            If Len(DecVeri(35 + I2)) = 2 Then Dosyaveri(37 + I3) = "0" + Mid(DecVeri(35 + I2), 1, 2)
            If Len(DecVeri(35 + I2)) = 3 Then Dosyaveri(37 + I3) = Mid(DecVeri(35 + I2), 1, 3)

            If Len(DecVeri(34 + I2)) = 1 Then Dosyaveri(38 + I3) = "00" + DecVeri(34 + I2)
            If Len(DecVeri(34 + I2)) = 2 Then Dosyaveri(38 + I3) = "0" + Mid(DecVeri(34 + I2), 1, 2)
            If Len(DecVeri(34 + I2)) = 3 Then Dosyaveri(38 + I3) = Mid(DecVeri(34 + I2), 1, 3)

            ' The fourth slot of each record is always "000", whatever the source bytes hold.
            Dosyaveri(39 + I3) = "000"

            If Len(DecVeri(38 + I2)) = 1 Then Dosyaveri(40 + I3) = "00" + DecVeri(38 + I2)
            If Len(DecVeri(38 + I2)) = 2 Then Dosyaveri(40 + I3) = "0" + DecVeri(38 + I2)
            If Len(DecVeri(38 + I2)) = 3 Then Dosyaveri(40 + I3) = DecVeri(38 + I2)

            If Len(DecVeri(39 + I2)) = 1 Then Dosyaveri(41 + I3) = "00" + DecVeri(39 + I2)
            If Len(DecVeri(39 + I2)) = 2 Then Dosyaveri(41 + I3) = "0" + DecVeri(39 + I2)
            If Len(DecVeri(39 + I2)) = 3 Then Dosyaveri(41 + I3) = DecVeri(39 + I2)


            Dj = Dj + 1
            I2 = I2 + 6
            I3 = I3 + 6
        Next
    End Sub
    ''' <summary>
    ''' Same layout as VRingKaydet, shifted by 30. Five records from DecVeri 64–93 fill Dosyaveri
    ''' 66–95, directly after the range VRingKaydet writes.
    ''' </summary>
    Private Sub VDataKaydet()

        Dim I2, I3, Dj As Integer
        I2 = 0
        I3 = 0
        For Dj = 0 To 9

            If Len(DecVeri(66 + I2)) = 1 Then Dosyaveri(66 + I3) = "00" + DecVeri(66 + I2)
            If Len(DecVeri(66 + I2)) = 2 Then Dosyaveri(66 + I3) = "0" + DecVeri(66 + I2)
            If Len(DecVeri(66 + I2)) = 3 Then Dosyaveri(66 + I3) = DecVeri(66 + I2)

            If Len(DecVeri(65 + I2)) = 1 Then Dosyaveri(67 + I3) = "00" + DecVeri(65 + I2)
            If Len(DecVeri(65 + I2)) = 2 Then Dosyaveri(67 + I3) = "0" + DecVeri(65 + I2)
            If Len(DecVeri(65 + I2)) = 3 Then Dosyaveri(67 + I3) = DecVeri(65 + I2)

            If Len(DecVeri(64 + I2)) = 1 Then Dosyaveri(68 + I3) = "00" + DecVeri(64 + I2)
            If Len(DecVeri(64 + I2)) = 2 Then Dosyaveri(68 + I3) = "0" + DecVeri(64 + I2)
            If Len(DecVeri(64 + I2)) = 3 Then Dosyaveri(68 + I3) = DecVeri(64 + I2)

            ' A constant "000" fills the fourth slot of each six-slot record.
            Dosyaveri(69 + I3) = "000"

            If Len(DecVeri(68 + I2)) = 1 Then Dosyaveri(70 + I3) = "00" + DecVeri(68 + I2)
            If Len(DecVeri(68 + I2)) = 2 Then Dosyaveri(70 + I3) = "0" + DecVeri(68 + I2)
            If Len(DecVeri(68 + I2)) = 3 Then Dosyaveri(70 + I3) = DecVeri(68 + I2)

            If Len(DecVeri(69 + I2)) = 1 Then Dosyaveri(71 + I3) = "00" + DecVeri(69 + I2)
            If Len(DecVeri(69 + I2)) = 2 Then Dosyaveri(71 + I3) = "0" + DecVeri(69 + I2)
            If Len(DecVeri(69 + I2)) = 3 Then Dosyaveri(71 + I3) = DecVeri(69 + I2)

            Dj = Dj + 1

            I2 = I2 + 6
            I3 = I3 + 6
        Next
    End Sub
    ''' <summary>
    ''' Same record layout as VRingKaydet, shifted by 3. It reads DecVeri 37–66 and fills Dosyaveri
    ''' 39–68 in five passes of six slots.
    ''' </summary>
    Private Sub RingKaydet()
        Dim I2, I3, Dj As Integer
        I2 = 0
        I3 = 0
        For Dj = 0 To 9
            If Len(DecVeri(39 + I2)) = 1 Then Dosyaveri(39 + I3) = "00" + DecVeri(39 + I2)
            If Len(DecVeri(39 + I2)) = 2 Then Dosyaveri(39 + I3) = "0" + Mid(DecVeri(39 + I2), 1, 2)
            If Len(DecVeri(39 + I2)) = 3 Then Dosyaveri(39 + I3) = DecVeri(39 + I2)

            If Len(DecVeri(38 + I2)) = 1 Then Dosyaveri(40 + I3) = "00" + DecVeri(38 + I2)
            If Len(DecVeri(38 + I2)) = 2 Then Dosyaveri(40 + I3) = "0" + Mid(DecVeri(38 + I2), 1, 2)
            If Len(DecVeri(38 + I2)) = 3 Then Dosyaveri(40 + I3) = Mid(DecVeri(38 + I2), 1, 3)

            If Len(DecVeri(37 + I2)) = 1 Then Dosyaveri(41 + I3) = "00" + DecVeri(37 + I2)
            If Len(DecVeri(37 + I2)) = 2 Then Dosyaveri(41 + I3) = "0" + Mid(DecVeri(37 + I2), 1, 2)
            If Len(DecVeri(37 + I2)) = 3 Then Dosyaveri(41 + I3) = Mid(DecVeri(37 + I2), 1, 3)

            ' Fourth slot of each record, always "000".
            Dosyaveri(42 + I3) = "000"

            If Len(DecVeri(41 + I2)) = 1 Then Dosyaveri(43 + I3) = "00" + DecVeri(41 + I2)
            If Len(DecVeri(41 + I2)) = 2 Then Dosyaveri(43 + I3) = "0" + DecVeri(41 + I2)
            If Len(DecVeri(41 + I2)) = 3 Then Dosyaveri(43 + I3) = DecVeri(41 + I2)

            If Len(DecVeri(42 + I2)) = 1 Then Dosyaveri(44 + I3) = "00" + DecVeri(42 + I2)
            If Len(DecVeri(42 + I2)) = 2 Then Dosyaveri(44 + I3) = "0" + DecVeri(42 + I2)
            If Len(DecVeri(42 + I2)) = 3 Then Dosyaveri(44 + I3) = DecVeri(42 + I2)


            Dj = Dj + 1
            I2 = I2 + 6
            I3 = I3 + 6
        Next


    End Sub
    ''' <summary>
    ''' Same layout as RingKaydet, shifted by 30. It reads DecVeri 67–96 and fills Dosyaveri 69–98,
    ''' directly after RingKaydet's range.
    ''' </summary>
    Private Sub DataKaydet()
        Dim I2, I3, Dj As Integer
        I2 = 0
        I3 = 0
        For Dj = 0 To 9
            If Len(DecVeri(69 + I2)) = 1 Then Dosyaveri(69 + I3) = "00" + DecVeri(69 + I2)
            If Len(DecVeri(69 + I2)) = 2 Then Dosyaveri(69 + I3) = "0" + DecVeri(69 + I2)
            If Len(DecVeri(69 + I2)) = 3 Then Dosyaveri(69 + I3) = DecVeri(69 + I2)

            If Len(DecVeri(68 + I2)) = 1 Then Dosyaveri(70 + I3) = "00" + DecVeri(68 + I2)
            If Len(DecVeri(68 + I2)) = 2 Then Dosyaveri(70 + I3) = "0" + DecVeri(68 + I2)
            If Len(DecVeri(68 + I2)) = 3 Then Dosyaveri(70 + I3) = DecVeri(68 + I2)

            If Len(DecVeri(67 + I2)) = 1 Then Dosyaveri(71 + I3) = "00" + DecVeri(67 + I2)
            If Len(DecVeri(67 + I2)) = 2 Then Dosyaveri(71 + I3) = "0" + DecVeri(67 + I2)
            If Len(DecVeri(67 + I2)) = 3 Then Dosyaveri(71 + I3) = DecVeri(67 + I2)

            ' Fourth slot of each record, always "000".
            Dosyaveri(72 + I3) = "000"

            If Len(DecVeri(71 + I2)) = 1 Then Dosyaveri(73 + I3) = "00" + DecVeri(71 + I2)
            If Len(DecVeri(71 + I2)) = 2 Then Dosyaveri(73 + I3) = "0" + DecVeri(71 + I2)
            If Len(DecVeri(71 + I2)) = 3 Then Dosyaveri(73 + I3) = DecVeri(71 + I2)

            If Len(DecVeri(72 + I2)) = 1 Then Dosyaveri(74 + I3) = "00" + DecVeri(72 + I2)
            If Len(DecVeri(72 + I2)) = 2 Then Dosyaveri(74 + I3) = "0" + DecVeri(72 + I2)
            If Len(DecVeri(72 + I2)) = 3 Then Dosyaveri(74 + I3) = DecVeri(72 + I2)

            ' Together with the loop's own step, this makes five passes.
            Dj = Dj + 1

            I2 = I2 + 6
            I3 = I3 + 6
        Next
    End Sub

End Class
