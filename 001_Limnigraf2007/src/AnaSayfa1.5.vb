' Turns a buffer of recorder data (Dosyaveri) into two files under C:\Limdat: a raw copy of the
' buffer up to its "S" end marker, and a dated text report. DosyaOl gets the setup time from
' KurTarih and the recording period from OrtUrt and Aralik, writes a header, then walks the buffer
' two entries per level value, moving a clock forward one period for each value. The first day
' block runs to the end of the setup day. Each later block opens with Max and Min records and then
' holds a full day of samples. Form state such as Dosyaveri, eksicek, Verim, BeklemeSuresi and the
' Kur* time fields is read and changed in place, and the Kur* fields are left at the last time
' written.
Imports System.IO

Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Partial Public Class AnaSayfa1
    Inherits Form

    ''' <summary>
    ''' Control moves by GoTo: baykasa decodes and writes one sample, baskahfdegeryok first moves
    ''' the clock forward, Cikarliyok starts each later day, and komut closes both files. Any
    ''' exception is shown in a message box and clears setupokut, so the report is not opened.
    ''' </summary>
    Sub DosyaOl()

        ' Stops the Timeout timer for the rest of the run; nothing in this method enables it
        ' again.
        Timeout.Enabled = False
        Dim veriyaz As System.IO.StreamWriter
        Dim verioku As System.IO.StreamWriter
        Dim ilk As String
        Dim ikinci As String
        Dim ikincimesafe As String
        Dim ilken As String
        Dim ilkay As String
        Dim ikinciay As String
        Dim ikincigun As String
        Dim ikincisaat As String
        Dim gunkarsilastir As String
        Dim toplamdakika As String
        Dim dakrecorder As String
        Dim kalansaat As String
        Dim toplamsaat As String
        Dim toplamokunacak As Integer
        Dim OkunanDosyaAd As String
        Dim Okuyacak As Integer
        Dim DosyaSaat As String
        Dim HavzaKod As String
        Dim IstasyonKod As String
        ' GunSayisi is left-padded to three digits for the raw file name, e.g. "7" becomes "007";
        ' values already three long pass unchanged.
        If Len(GunSayisi) = 1 Then
            GunSayisi = "00" + GunSayisi
        End If
        If Len(GunSayisi) = 2 Then
            GunSayisi = "0" + GunSayisi
        End If

        ' The raw file name joins HavzaAdi, IstasyonAdi, the padded GunSayisi and Kurulumyil, with
        ' an extension ending in "M"; DosyaAdi keeps the same path for display at the end.
        veriyaz = New System.IO.StreamWriter("C:\Limdat\" + HavzaAdi + IstasyonAdi + GunSayisi + "." + Kurulumyil + "M")
        DosyaAdi = "C:\Limdat\" + HavzaAdi + IstasyonAdi + GunSayisi + "." + Kurulumyil + "M"
        ' KurTarih is read by fixed positions: day at 1, month at 4, two-digit year at 7, hour at
        ' 11 and minute at 14, each two characters long.
        KurGun = Mid(KurTarih, 1, 2)
        KurAy = Mid(KurTarih, 4, 2)
        KurYil = Mid(KurTarih, 7, 2)
        KurSaat = Mid(KurTarih, 11, 2)
        kurDakika = Mid(KurTarih, 14, 2)
        ' dakrecorder is the number of minutes between stored values, read count times interval;
        ' e.g. OrtUrt 3 and Aralik 5 give 15.
        dakrecorder = Val(OrtUrt.Text) * Val(Aralik.Text)
        ' toplamdakika becomes the count of whole periods left in the setup hour. The two Mid
        ' checks cut off the fraction when the quotient prints with a comma decimal separator, and
        ' pad a single digit to two. Example: setup minute 20 with period 15 gives 40/15, printed
        ' as "2,66…"; position 2 is a comma, so the result is "02".
        toplamdakika = Val(60) - Val(Mid(KurTarih, 14, 2))
        toplamdakika = Val(toplamdakika) / Val(dakrecorder)
        If Mid(toplamdakika, 3, 1) = "," Then toplamdakika = Mid(toplamdakika, 1, 2)
        If Mid(toplamdakika, 2, 1) = "," Then toplamdakika = "0" + Mid(toplamdakika, 1, 1)
        ' The first day block holds the values per hour times the whole hours left after the setup
        ' hour, plus the partial-hour count. With setup at 10:20 and period 15, kalansaat is 13
        ' and 60/15 is 4 per hour, so 52 + 2 = 54 values.
        kalansaat = Val(24) - Val(Mid(KurTarih, 11, 2)) - Val(1)
        gunkarsilastir = Val(60) / Val(dakrecorder)
        toplamsaat = Val(gunkarsilastir) * Val(kalansaat)
        toplamokunacak = Val(toplamsaat) + Val(Mid(toplamdakika, 1, 2))
        ' Havza.Text is zero-padded to three digits and Istasyom.Text to five for the report name;
        ' longer inputs match no branch and leave the code unset.
        If Len(Havza.Text) = 3 Then HavzaKod = Havza.Text
        If Len(Havza.Text) = 2 Then HavzaKod = "0" + Havza.Text
        If Len(Havza.Text) = 1 Then HavzaKod = "00" + Havza.Text
        If Len(Istasyom.Text) = 5 Then IstasyonKod = Istasyom.Text
        If Len(Istasyom.Text) = 4 Then IstasyonKod = "0" + Istasyom.Text
        If Len(Istasyom.Text) = 3 Then IstasyonKod = "00" + Istasyom.Text
        If Len(Istasyom.Text) = 2 Then IstasyonKod = "000" + Istasyom.Text
        If Len(Istasyom.Text) = 1 Then IstasyonKod = "0000" + Istasyom.Text
        ' The report is named HavzaKod-IstasyonKod-yymmdd.txt, with the date parts taken from
        ' KurTarih in year, month, day order; OkunanDosyaAd repeats the path for opening and
        ' display.
        verioku = New System.IO.StreamWriter("C:\Limdat\" + HavzaKod + "-" + IstasyonKod + "-" + Mid(KurTarih, 7, 2) + Mid(KurTarih, 4, 2) + Mid(KurTarih, 1, 2) + ".txt")
        OkunanDosyaAd = "C:\Limdat\" + HavzaKod + "-" + IstasyonKod + "-" + Mid(KurTarih, 7, 2) + Mid(KurTarih, 4, 2) + Mid(KurTarih, 1, 2) + ".txt"
        Try
            Okuyacak = 0
            ' Copies the buffer one entry at a time into the raw file up to, but not including,
            ' the first "S". Reaching index 1,000,000 without one jumps straight to komut, so no
            ' header or samples are written.
            While True
                If Okuyacak = 1000000 Then
                    GoTo komut
                End If
                If Dosyaveri(Okuyacak) = "S" Then
                    Exit While
                End If
                veriyaz.Write(Dosyaveri(Okuyacak))
                Okuyacak = Okuyacak + 1
            End While
            ' Sample data starts at index 175 when Verim is set and at 173 otherwise; the entries
            ' before that are not read as levels.
            If Verim = True Then
                Okuyacak = 175
            Else
                Okuyacak = 173
            End If
            veriyaz.Close()
            verioku.WriteLine("")
            verioku.WriteLine("c:\limdat\" + HavzaKod + "-" + IstasyonKod + "-" + Mid(KurTarih, 7, 2) + Mid(KurTarih, 4, 2) + Mid(KurTarih, 1, 2) + ".txt")
            verioku.WriteLine("Version.................  11")
            If CihazType = "Basinc" Then
                verioku.WriteLine("Limnigraph Type.........  Pressure Sensor")
            Else
                verioku.WriteLine("Limnigraph Type.........  Optik Encoder")
            End If
            verioku.WriteLine("Region..................  " + Bolge.Text)
            verioku.WriteLine("Observation.............  " + Havza.Text)
            verioku.WriteLine("Station.................  " + Istasyom.Text)
            ' "20" is inserted before the two-digit year, joining KurTarih characters 1 to 6 and 7
            ' to 15 into the four-digit-year form.
            DosyaSaat = Mid(KurTarih, 1, 6) + "20" + Mid(KurTarih, 7, 9)
            verioku.WriteLine("Setup Date and Time.....  " + DosyaSaat)
            ' The first sample time is the setup time plus BeklemeSuresi plus one period. If the
            ' wait pushes the minutes to 60 or more, they reset to "00" and an hour is added,
            ' dropping the extra minutes; hour 25 wraps to "01".
            kurDakika = Val(BeklemeSuresi) + Val(kurDakika)    'SaatKurma Beklemeli
            If kurDakika >= 60 Then
                kurDakika = "00"
                KurSaat = Val(KurSaat) + Val(1)
                If KurSaat = 25 Then KurSaat = "01"
            End If
            ' With no wait, an overflow keeps the extra minutes, e.g. 20 + 45 = 65 becomes 05 of
            ' the next hour. With a wait, the check below resets the minutes to "00" instead, so
            ' the time snaps to the hour.
            kurDakika = Val(kurDakika) + Val(dakrecorder)  'Kurulush üçin
            If BeklemeSuresi = 0 Then
                If kurDakika >= 60 Then
                    kurDakika = Val(kurDakika) - Val(60)
                    KurSaat = Val(KurSaat) + Val(1)
                    If KurSaat = 25 Then KurSaat = "01"
                End If
            End If
            If kurDakika >= 60 Then
                kurDakika = "00"
                KurSaat = Val(KurSaat) + Val(1)
                If KurSaat = 25 Then KurSaat = "01"
            End If
            ' All time fields are padded to two characters because they are later compared as text
            ' against SonTarih and written into fixed columns.
            If Len(kurDakika) = 1 Then kurDakika = "0" + kurDakika
            If Len(KurSaat) = 1 Then KurSaat = "0" + KurSaat
            If Len(KurGun) = 1 Then KurGun = "0" + KurGun
            If Len(KurAy) = 1 Then KurAy = "0" + KurAy
            If Len(KurYil) = 1 Then KurYil = "0" + KurYil
            verioku.WriteLine("First Recorder Date, Time." + KurGun + "/" + KurAy + "/" + "20" + KurYil + "  " + KurSaat + ":" + kurDakika)

            DosyaSaat = Mid(SonTarih.Text, 1, 6) + "20" + Mid(SonTarih.Text, 7, 9)
            verioku.WriteLine("Last Recorder Date, Time.." + DosyaSaat)
            verioku.WriteLine("Read Count..............  " + OrtUrt.Text)
            verioku.WriteLine("Interval (Minute)........ " + Aralik.Text)
            verioku.WriteLine("Recorder Time (Minute)... " + dakrecorder)
            verioku.WriteLine("                                   ")
            verioku.WriteLine("  DATE      TIME     LEVEL (m)")
            ' An HDeger of "0 Byte" leaves only the header. Otherwise the first sample is written
            ' at baykasa without moving the clock again, because the time was already moved
            ' forward above.
            If HDeger.Text = "0 Byte" Then GoTo komut
            GoTo baykasa
' Entered for every later sample of a day block; moves the clock forward one period with the same
' overflow rules as the first sample.
baskahfdegeryok:

            kurDakika = Val(dakrecorder) + Val(kurDakika)
            If BeklemeSuresi = 0 Then
                If kurDakika >= 60 Then
                    kurDakika = Val(kurDakika) - Val(60)
                    KurSaat = Val(KurSaat) + Val(1)
                    If KurSaat = 25 Then KurSaat = "01"
                End If
            End If
            If kurDakika >= 60 Then
                kurDakika = "00"
                KurSaat = Val(KurSaat) + Val(1)
                If KurSaat = 25 Then KurSaat = "01"
            End If
            If Len(kurDakika) = 1 Then kurDakika = "0" + kurDakika
            If Len(KurSaat) = 1 Then KurSaat = "0" + KurSaat
            If Len(KurGun) = 1 Then KurGun = "0" + KurGun
            If Len(KurAy) = 1 Then KurAy = "0" + KurAy
            If Len(KurYil) = 1 Then KurYil = "0" + KurYil
' Each level uses two buffer entries. Both pass through Hexecevir via HexDosya and HexDosya1, and
' the results are joined and parsed as one hexadecimal number, with the first entry giving the
' high-order digits.
baykasa:
            ilk = Dosyaveri(Okuyacak)
            ikinci = Dosyaveri(Okuyacak + 1)

            HexDosya = ilk
            Hexecevir()
            ilk = HexDosya1
            HexDosya = ikinci
            Hexecevir()
            ikinci = HexDosya1
            ilk = ilk + ikinci
            ikinci = Convert.ToInt32(ilk, 16)
            ikincimesafe = ""
            ' When eksicek is set, five-digit values starting with 65 (65000 to 65535) are read as
            ' negative 16-bit values, e.g. 65526 becomes 10 with a "-" sign. Other five-digit
            ' values are written as 0, and shorter ones get a space in the sign column. With
            ' eksicek off, no sign column is added.
            If eksicek = True Then
                If Len(ikinci) = 5 Then
                    If Mid(ikinci, 1, 2) = 65 Then
                        ikinci = Val(65536) - Val(ikinci)
                        ikincimesafe = "-"
                    Else
                        ikincimesafe = " "
                        ikinci = "0"
                    End If
                Else
                    ikincimesafe = " "
                End If
            End If
            ' The integer is printed as metres with two decimals by putting a point before its
            ' last two digits: 7 gives 0.07, 42 gives 0.42 and 1234 gives 12.34.
            If Len(ikinci) = 1 Then ikincisaat = "0.0" + ikinci
            If Len(ikinci) = 2 Then ikincisaat = "0." + ikinci
            If Len(ikinci) = 3 Then ikincisaat = Mid(ikinci, 1, 1) + "." + Mid(ikinci, 2, 2)
            If Len(ikinci) = 4 Then ikincisaat = Mid(ikinci, 1, 2) + "." + Mid(ikinci, 3, 2)
            If Len(ikinci) = 5 Then ikincisaat = Mid(ikinci, 1, 3) + "." + Mid(ikinci, 4, 2)


            DosyaSaat = KurSaat
            ' Hour 24 is written as 00, but KurSaat keeps "24", so the rollover and SonTarih
            ' checks still see 24.
            If KurSaat = 24 Then DosyaSaat = "00"
            verioku.WriteLine(KurGun + "." + KurAy + ".20" + KurYil + "  " + DosyaSaat + ":" + kurDakika + "     " + ikincimesafe + ikincisaat)

            If Okuyacak = 1000000 Then
                GoTo komut
            End If
            ' Stops after the sample whose day, month, year, hour and minute all equal SonTarih as
            ' text, when the entry at the current index is the "S" marker, or at the index limit.
            If KurGun = Mid(SonTarih.Text, 1, 2) And KurAy = Mid(SonTarih.Text, 4, 2) And KurYil = Mid(SonTarih.Text, 7, 2) And KurSaat = Mid(SonTarih.Text, 11, 2) And kurDakika = Mid(SonTarih.Text, 14, 2) Then
                GoTo komut
            End If
            If Dosyaveri(Okuyacak) = "S" Then
                GoTo komut
            End If
            ' Moves to the next pair. When the day count reaches 1, the next entries are the daily
            ' records at Cikarliyok; otherwise the count goes down and the next sample is written.
            Okuyacak = Okuyacak + 2
            If toplamokunacak = 1 Then GoTo Cikarliyok
            toplamokunacak = toplamokunacak - 1
            GoTo baskahfdegeryok
Cikarliyok:
            While True
                ' Each later day block holds 60/period*24 samples, e.g. 96 for a 15-minute period;
                ' the count is reset on every pass of the outer loop.
                toplamokunacak = Val(60) / Val(dakrecorder) * Val(24)
                verioku.WriteLine("         ")
                ' A day block opens with four pairs: the maximum level, the hour and minute of
                ' that maximum as two single entries, then the minimum level and its hour and
                ' minute. Okuyacak moves 2 after each pair, 8 in all.
                ilk = Dosyaveri(Okuyacak)
                ikinci = Dosyaveri(Okuyacak + 1)
                HexDosya = ilk
                Hexecevir()
                ilk = HexDosya1
                HexDosya = ikinci
                Hexecevir()
                ikinci = HexDosya1
                ilk = ilk + ikinci
                ikinci = Convert.ToInt32(ilk, 16)
                ikincimesafe = ""
                If eksicek = True Then
                    If Len(ikinci) = 5 Then
                        If Mid(ikinci, 1, 2) = 65 Then
                            ikinci = Val(65536) - Val(ikinci)
                            ikincimesafe = "-"
                        Else
                            ikincimesafe = " "
                            ikinci = "0"
                        End If
                    Else
                        ikincimesafe = " "
                    End If
                End If
                If Len(ikinci) = 1 Then ikincisaat = "0.0" + ikinci
                If Len(ikinci) = 2 Then ikincisaat = "0." + ikinci
                If Len(ikinci) = 3 Then ikincisaat = Mid(ikinci, 1, 1) + "." + Mid(ikinci, 2, 2)
                If Len(ikinci) = 4 Then ikincisaat = Mid(ikinci, 1, 2) + "." + Mid(ikinci, 3, 2)
                If Len(ikinci) = 5 Then ikincisaat = Mid(ikinci, 1, 3) + "." + Mid(ikinci, 4, 2)
                Okuyacak = Val(Okuyacak) + Val(2)
                ilk = Dosyaveri(Okuyacak)
                ikinci = Dosyaveri(Okuyacak + 1)
                HexDosya = ilk
                Hexecevir()
                ilken = HexDosya1
                HexDosya = ikinci
                Hexecevir()
                ilkay = HexDosya1
                Okuyacak = Val(Okuyacak) + Val(2)
                If Len(kurDakika) = 1 Then kurDakika = "0" + kurDakika
                If Len(KurSaat) = 1 Then KurSaat = "0" + KurSaat
                If Len(KurGun) = 1 Then KurGun = "0" + KurGun
                If Len(KurAy) = 1 Then KurAy = "0" + KurAy
                If Len(KurYil) = 1 Then KurYil = "0" + KurYil
                ' The Max and Min lines carry the date of the day just finished, because KurGun is
                ' only increased after both are written.
                verioku.WriteLine("Max " + KurGun + "." + KurAy + ".20" + KurYil + " " + ilken + ":" + ilkay + "  " + ikincisaat)

                ilk = Dosyaveri(Okuyacak)
                ikinci = Dosyaveri(Okuyacak + 1)
                HexDosya = ilk
                Hexecevir()
                ilk = HexDosya1
                HexDosya = ikinci
                Hexecevir()
                ikinci = HexDosya1
                ilk = ilk + ikinci
                ikinci = Convert.ToInt32(ilk, 16)
                ikincimesafe = ""
                If eksicek = True Then
                    If Len(ikinci) = 5 Then
                        If Mid(ikinci, 1, 2) = 65 Then
                            ikinci = Val(65536) - Val(ikinci)
                            ikincimesafe = "-"
                        Else
                            ikincimesafe = " "
                            ikinci = "0"
                        End If
                    Else
                        ikincimesafe = " "
                    End If
                End If
                If Len(ikinci) = 1 Then ikincisaat = "0.0" + ikinci
                If Len(ikinci) = 2 Then ikincisaat = "0." + ikinci
                If Len(ikinci) = 3 Then ikincisaat = Mid(ikinci, 1, 1) + "." + Mid(ikinci, 2, 2)
                If Len(ikinci) = 4 Then ikincisaat = Mid(ikinci, 1, 2) + "." + Mid(ikinci, 3, 2)
                If Len(ikinci) = 5 Then ikincisaat = Mid(ikinci, 1, 3) + "." + Mid(ikinci, 4, 2)
                Okuyacak = Val(Okuyacak) + Val(2)
                ilk = Dosyaveri(Okuyacak)
                ikinci = Dosyaveri(Okuyacak + 1)
                HexDosya = ilk
                Hexecevir()
                ikincigun = HexDosya1
                HexDosya = ikinci
                Hexecevir()
                ikinciay = HexDosya1
                Okuyacak = Val(Okuyacak) + Val(2)
                If Len(kurDakika) = 1 Then kurDakika = "0" + kurDakika
                If Len(KurSaat) = 1 Then KurSaat = "0" + KurSaat
                If Len(KurGun) = 1 Then KurGun = "0" + KurGun
                If Len(KurAy) = 1 Then KurAy = "0" + KurAy
                If Len(KurYil) = 1 Then KurYil = "0" + KurYil
                verioku.WriteLine("Min " + KurGun + "." + KurAy + ".20" + KurYil + " " + ikincigun + ":" + ikinciay + "  " + ikincisaat)
                verioku.WriteLine("         ")
                ' The day is increased as a number and GunHesabi is called; the sample loop then
                ' pads the fields back to two digits.
                KurGun = Val(KurGun) + Val(1)
                GunHesabi()
                ' Writes one sample per pass with the same clock, decoding and stop rules as the
                ' first block. These end checks are the only ones after Cikarliyok, so the Max and
                ' Min reads at the start of a block run without them.
                While True


                    kurDakika = Val(dakrecorder) + Val(kurDakika)
                    If BeklemeSuresi = 0 Then
                        If kurDakika >= 60 Then
                            kurDakika = Val(kurDakika) - Val(60)
                            KurSaat = Val(KurSaat) + Val(1)
                            If KurSaat = 25 Then KurSaat = "01"
                        End If
                    End If
                    If kurDakika >= 60 Then
                        kurDakika = "00"
                        KurSaat = Val(KurSaat) + Val(1)
                        If KurSaat = 25 Then KurSaat = "01"
                    End If
                    If Len(kurDakika) = 1 Then kurDakika = "0" + kurDakika
                    If Len(KurSaat) = 1 Then KurSaat = "0" + KurSaat
                    If Len(KurGun) = 1 Then KurGun = "0" + KurGun
                    If Len(KurAy) = 1 Then KurAy = "0" + KurAy
                    If Len(KurYil) = 1 Then KurYil = "0" + KurYil
                    ilk = Dosyaveri(Okuyacak)
                    ikinci = Dosyaveri(Okuyacak + 1)
                    HexDosya = ilk
                    Hexecevir()
                    ilk = HexDosya1
                    HexDosya = ikinci
                    Hexecevir()
                    ikinci = HexDosya1
                    ilk = ilk + ikinci
                    ikinci = Convert.ToInt32(ilk, 16)
                    ikincimesafe = ""
                    If eksicek = True Then
                        If Len(ikinci) = 5 Then
                            If Mid(ikinci, 1, 2) = 65 Then
                                ikinci = Val(65536) - Val(ikinci)
                                ikincimesafe = "-"
                            Else
                                ikincimesafe = " "
                                ikinci = "0"
                            End If
                        Else
                            ikincimesafe = " "
                        End If
                    End If
                    If Len(ikinci) = 1 Then ikincisaat = "0.0" + ikinci
                    If Len(ikinci) = 2 Then ikincisaat = "0." + ikinci
                    If Len(ikinci) = 3 Then ikincisaat = Mid(ikinci, 1, 1) + "." + Mid(ikinci, 2, 2)
                    If Len(ikinci) = 4 Then ikincisaat = Mid(ikinci, 1, 2) + "." + Mid(ikinci, 3, 2)
                    If Len(ikinci) = 5 Then ikincisaat = Mid(ikinci, 1, 3) + "." + Mid(ikinci, 4, 2)
                    DosyaSaat = KurSaat
                    If KurSaat = 24 Then DosyaSaat = "00"
                    verioku.WriteLine(KurGun + "." + KurAy + ".20" + KurYil + "  " + DosyaSaat + ":" + kurDakika + "     " + ikincimesafe + ikincisaat)
                    If Okuyacak = 1000000 Then
                        GoTo komut
                    End If
                    If KurGun = Mid(SonTarih.Text, 1, 2) And KurAy = Mid(SonTarih.Text, 4, 2) And KurYil = Mid(SonTarih.Text, 7, 2) And KurSaat = Mid(SonTarih.Text, 11, 2) And kurDakika = Mid(SonTarih.Text, 14, 2) Then
                        GoTo komut
                    End If
                    If Dosyaveri(Okuyacak) = "S" Then
                        GoTo komut
                    End If
                    Okuyacak = Okuyacak + 2
                    ' Leaving this loop returns to the outer loop, which reads the next Max and
                    ' Min records.
                    If toplamokunacak = 1 Then Exit While
                    toplamokunacak = toplamokunacak - 1

                End While
            End While
' Normal end: both writers are closed and setupokut is set, so the report is opened below.
komut:
            veriyaz.Close()
            verioku.Close()
            setupokut = True
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            veriokut = False
            verioku.Close()
            setupokut = False
        End Try
        verioku.Close()
        veriyaz.Close()
        Verigec = "&B00000000"
        ' Process.Start on the .txt path opens it with the program set for that file type. The raw
        ' and report paths are then shown on the form whether or not the run succeeded.
        If setupokut = True Then
            Process.Start(OkunanDosyaAd)
            Mesaj.Visible = True
        End If
        HamDosyaAdi.Visible = True
        HamDosyaAdi.Text = DosyaAdi
        TxtDosyaAdi.Text = OkunanDosyaAd
        TxtDosyaAdi.Visible = True
    End Sub
End Class
