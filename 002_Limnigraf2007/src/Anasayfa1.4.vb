' DosyaOl writes two files under C:\Limdat from the shared Dosyaveri buffer: a raw copy of its
' entries up to the first "S", and a text report with header fields from the form followed by
' timestamped level values. Timestamps start at KurTarih plus BeklemeSuresi and advance by the
' record interval, and each level is decoded from two entries passed through Hexecevir and parsed
' as base 16. The first loop covers the rest of the installation day. An endless loop then writes
' a Max line and a Min line per day, followed by one day of readings, until the SonTarih
' timestamp, an "S" entry or index 1000000 jumps to Bitis. On success the report is opened through
' the shell, and in every case the form shows both file names.
Partial Public Class AnaSayfa1
    Inherits System.Windows.Forms.Form

    Sub DosyaOl()
        Timeout.Enabled = False
        ' Pads GunSayisi to three characters, e.g. "7" becomes "007" and "42" becomes "042"; after
        ' the first line a one-character value already has length 3, so the second check cannot
        ' pad it twice.
        If Len(GunSayisi) = 1 Then GunSayisi = "00" + GunSayisi
        If Len(GunSayisi) = 2 Then GunSayisi = "0" + GunSayisi

        ' The raw file name is basin + station + padded day count + "." + Kurulumyil + "M";
        ' DosyaAdi repeats the same expression and must stay identical, because it is what the
        ' form displays at the end.
        Dim sw As New System.IO.StreamWriter("C:\Limdat\" + HavzaAdi + IstasyonAdi + GunSayisi + "." + Kurulumyil + "M")
        DosyaAdi = "C:\Limdat\" + HavzaAdi + IstasyonAdi + GunSayisi + "." + Kurulumyil + "M"
        ' KurTarih is read by fixed positions: day 1-2, month 4-5, two-digit year 7-8, hour 11-12,
        ' minute 14-15, as in "05/03/07  14:30".
        KurGun = Mid(KurTarih, 1, 2)
        KurAy = Mid(KurTarih, 4, 2)
        KurYil = Mid(KurTarih, 7, 2)
        KurSaat = Mid(KurTarih, 11, 2)

        kurDakika = Mid(KurTarih, 14, 2)

        Dim kaydaralığı$, sayi$
        ' Record interval in minutes = readings per record × reading interval, kept as a string,
        ' e.g. OrtUrt 3 and Aralik 5 give "15".
        kaydaralığı = Val(OrtUrt.Text) * Val(Aralik.Text)
        ' Records left in the installation hour: (60 - minute) / interval, e.g. minute 30 and
        ' interval 15 give 2.
        sayi = Val(60) - Val(Mid(KurTarih, 14, 2))
        sayi = Val(sayi) / Val(kaydaralığı)
        ' Drops the fraction by cutting at a comma decimal separator, e.g. 40/15 = "2,66…" becomes
        ' "02"; a whole result such as "2" matches neither check and is kept.
        If Mid(sayi, 3, 1) = "," Then sayi = Mid(sayi, 1, 2)
        If Mid(sayi, 2, 1) = "," Then sayi = "0" + Mid(sayi, 1, 1)

        Dim strSaat$
        ' Full hours left in the day after the installation hour, e.g. hour 14 gives 24 - 14 - 1 =
        ' 9.
        strSaat = Val(24) - Val(Mid(KurTarih, 11, 2)) - Val(1)

        Dim kaydaralığımx$, bins$, intSayi%
        ' intSayi = records per hour × remaining full hours + records left in the current hour;
        ' with interval 15, hour 14 and minute 30 this is 4 × 9 + 2 = 38 readings, the bound of
        ' the first report loop.
        kaydaralığımx = Val(60) / Val(kaydaralığı)

        bins = Val(kaydaralığımx) * Val(strSaat)
        intSayi = Val(bins) + Val(Mid(sayi, 1, 2))

        Dim Havza1 As String
        Dim istasyonnumara As String
        ' Havza.Text is left-padded with zeros to three characters and Istasyom.Text to five, for
        ' use in the report name.
        If Len(Havza.Text) = 3 Then Havza1 = Havza.Text
        If Len(Havza.Text) = 2 Then Havza1 = "0" + Havza.Text
        If Len(Havza.Text) = 1 Then Havza1 = "00" + Havza.Text

        If Len(Istasyom.Text) = 5 Then istasyonnumara = Istasyom.Text
        If Len(Istasyom.Text) = 4 Then istasyonnumara = "0" + Istasyom.Text
        If Len(Istasyom.Text) = 3 Then istasyonnumara = "00" + Istasyom.Text
        If Len(Istasyom.Text) = 2 Then istasyonnumara = "000" + Istasyom.Text
        If Len(Istasyom.Text) = 1 Then istasyonnumara = "0000" + Istasyom.Text

        ' Report name is basin-station-YYMMDD.txt built from KurTarih, e.g. "05/03/07" gives
        ' "070305"; raporDosyaAdi repeats it so the same file can be opened later.
        Dim sw2 As New System.IO.StreamWriter("C:\Limdat\" + Havza1 + "-" + istasyonnumara + "-" + Mid(KurTarih, 7, 2) + Mid(KurTarih, 4, 2) + Mid(KurTarih, 1, 2) + ".txt")
        Dim raporDosyaAdi$ = "C:\Limdat\" + Havza1 + "-" + istasyonnumara + "-" + Mid(KurTarih, 7, 2) + Mid(KurTarih, 4, 2) + Mid(KurTarih, 1, 2) + ".txt"
        Try
            Dim i%

            ' Copies entries to the raw file until the first "S"; reaching index 1000000 skips the
            ' whole report and goes straight to Bitis.
            Do
                If i = 1000000 Then GoTo Bitis
                If Dosyaveri(i) = "S" Then Exit Do
                sw.Write(Dosyaveri(i))
                i = i + 1
            Loop

            ' The copy index is discarded, and the report reads readings from a fixed offset
            ' chosen by Verim.
            If Verim = True Then i = 175 Else i = 173
            ' The raw writer is closed here; the later Close calls on it have no further effect.
            sw.Close()

            sw2.WriteLine("")
            sw2.WriteLine("c:\limdat\" + Havza1 + "-" + istasyonnumara + "-" + Mid(KurTarih, 7, 2) + Mid(KurTarih, 4, 2) + Mid(KurTarih, 1, 2) + ".txt")
            sw2.WriteLine("Versiyon................  11")
            ' Any CihazType other than exactly "Basinc" is reported as the optical type.
            If CihazType = "Basinc" Then sw2.WriteLine("Limnigraf Tipi..........  Basınç Sensörlü") Else sw2.WriteLine("Limnigraf Tipi..........  Optik Kodlu")

            sw2.WriteLine("Bölge...................  " + Bolge.Text)
            sw2.WriteLine("Havza...................  " + Havza.Text)
            sw2.WriteLine("Istasyon................  " + Istasyom.Text)

            Dim KurulumTarih$
            ' Inserts "20" before the two-digit year: "05/03/07  14:30" becomes "05/03/2007
            ' 14:30".
            KurulumTarih = Mid(KurTarih, 1, 6) + "20" + Mid(KurTarih, 7, 9)
            sw2.WriteLine("Kurulum Tarihi ve Saati.  " + KurulumTarih)

            ' First record time = installation minute + BeklemeSuresi; an overflow sets the minute
            ' to "00" rather than keeping the remainder, e.g. 14:50 + 15 gives 15:00. The hour
            ' counter wraps from 25 to "01", not from 24.
            kurDakika = Val(BeklemeSuresi) + Val(kurDakika)
            If kurDakika >= 60 Then
                kurDakika = "00"
                KurSaat = Val(KurSaat) + Val(1)
                If KurSaat = 25 Then KurSaat = "01"
            End If

            ' One record interval is then added; with BeklemeSuresi 0 an overflow keeps the
            ' remainder (14:50 + 15 gives 15:05), otherwise the check below sets the minute to 00.
            kurDakika = Val(kurDakika) + Val(kaydaralığı)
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

            ' Two-digit padding lets these strings compare equal to the SonTarih substrings in the
            ' stop test.
            If Len(kurDakika) = 1 Then kurDakika = "0" + kurDakika
            If Len(KurSaat) = 1 Then KurSaat = "0" + KurSaat
            If Len(KurGun) = 1 Then KurGun = "0" + KurGun
            If Len(KurAy) = 1 Then KurAy = "0" + KurAy
            If Len(KurYil) = 1 Then KurYil = "0" + KurYil

            sw2.WriteLine("Ilk Kayit Tarihi\Saati..  " + KurGun + "/" + KurAy + "/20" + KurYil + "  " + KurSaat + ":" + kurDakika)
            Dim SonKayitTarih$
            ' SonTarih.Text gets the same "20" year expansion as KurulumTarih.
            SonKayitTarih = Mid(SonTarih.Text, 1, 6) + "20" + Mid(SonTarih.Text, 7, 9)
            sw2.WriteLine("Son Kayit Tarihi\Saati..  " + SonKayitTarih)
            sw2.WriteLine("Okuma Sayisi............  " + OrtUrt.Text)
            sw2.WriteLine("Okuma Araliği (Dakika)... " + Aralik.Text)
            sw2.WriteLine("Kayit Araliği (Dakika)... " + kaydaralığı)
            sw2.WriteLine("                                   ")
            sw2.WriteLine("  TARIH     SAAT     SEVİYE(m)")
            ' When HDeger shows "0 Byte", only the header is written.
            If HDeger.Text = "0 Byte" Then
            Else
                Dim ilk2say$, ilk2say1$
                Dim seviye2 As String
                Dim negatif As String

                ' Writes the readings from the first record to the end of the installation day,
                ' counted down by intSayi.
                Do
                    ilk2say = Dosyaveri(i)
                    ilk2say1 = (Dosyaveri(i + 1))
                    '2 bayti birleþtirip make hex ediyor
                    HexDosya = ilk2say
                    Hexecevir()
                    ilk2say = HexDosya1

                    HexDosya = ilk2say1
                    Hexecevir()
                    ilk2say1 = HexDosya1

                    ilk2say = ilk2say + ilk2say1
                    ' The two converted parts are joined and parsed as one base-16 number; a
                    ' joined text of "01F4", for example, gives 500.
                    ilk2say1 = Convert.ToInt32(ilk2say, 16)
                    negatif = ""

                    ' When eksicek is set, a five-digit value starting with 65 is read as a
                    ' negative 16-bit value, e.g. 65526 gives 10 with a "-" sign; any other
                    ' five-digit value is written as 0.
                    If eksicek = True Then
                        If Len(ilk2say1) = 5 Then
                            If Mid(ilk2say1, 1, 2) = 65 Then
                                ilk2say1 = Val(65536) - Val(ilk2say1)
                                negatif = "-"
                            Else : negatif = " " : ilk2say1 = "0"

                            End If
                        Else : negatif = " "
                        End If
                    End If

                    ' The last two digits become hundredths: 7 gives "0.07", 42 gives "0.42", 500
                    ' gives "5.00" and 12345 gives "123.45".
                    If Len(ilk2say1) = 1 Then seviye2 = "0.0" + ilk2say1
                    If Len(ilk2say1) = 2 Then seviye2 = "0." + ilk2say1
                    If Len(ilk2say1) = 3 Then seviye2 = Mid(ilk2say1, 1, 1) + "." + Mid(ilk2say1, 2, 2)
                    If Len(ilk2say1) = 4 Then seviye2 = Mid(ilk2say1, 1, 2) + "." + Mid(ilk2say1, 3, 2)
                    If Len(ilk2say1) = 5 Then seviye2 = Mid(ilk2say1, 1, 3) + "." + Mid(ilk2say1, 4, 2)
                    ' Because the hour counter wraps at 25, hour 24 can occur; it is printed as
                    ' 00.
                    Dim strSaat1$ = KurSaat
                    If KurSaat = 24 Then strSaat1 = "00"

                    sw2.WriteLine(KurGun + "." + KurAy + ".20" + KurYil + "  " + strSaat1 + ":" + kurDakika + "     " + negatif + "" + seviye2)

                    If i = 1000000 Then GoTo Bitis
                    ' Stops when every part of the current timestamp equals the same positions of
                    ' SonTarih.Text.
                    If (KurGun = Mid(SonTarih.Text, 1, 2)) And (KurAy = Mid(SonTarih.Text, 4, 2)) And (KurYil = Mid(SonTarih.Text, 7, 2)) And (KurSaat = Mid(SonTarih.Text, 11, 2)) And (kurDakika = Mid(SonTarih.Text, 14, 2)) Then GoTo Bitis
                    If Dosyaveri(i) = "S" Then GoTo Bitis
                    ' Each reading takes two entries.
                    i = i + 2

                    ' When the count reaches 1 the loop ends without advancing the time; the daily
                    ' loop's inner Do advances it before its first row.
                    If intSayi = 1 Then Exit Do Else intSayi = intSayi - 1

                    kurDakika = Val(kaydaralığı) + Val(kurDakika)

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
                Loop

                ' The loop condition is always true, and the inner Do's Until is always false, so
                ' both loops end only through Exit Do or GoTo Bitis.
                While 1 = 1

                    ' Records per 24 hours, e.g. 60 / 15 × 24 = 96 rows per day block.
                    intSayi = Val(60) / Val(kaydaralığı) * Val(24)
                    sw2.WriteLine("         ")

                    ' Each day block first reads eight entries: a two-entry Max value, an hour
                    ' entry and a minute entry, then a two-entry Min value with its hour and
                    ' minute entries.
                    ilk2say = Dosyaveri(i)
                    ilk2say1 = (Dosyaveri(i + 1))
                    '2 bayti birleþtirip make hex ediyor
                    HexDosya = ilk2say
                    Hexecevir()
                    ilk2say = HexDosya1

                    HexDosya = ilk2say1
                    Hexecevir()
                    ilk2say1 = HexDosya1

                    ilk2say = ilk2say + ilk2say1
                    ilk2say1 = Convert.ToInt32(ilk2say, 16)
                    negatif = ""

                    If eksicek = True Then
                        If Len(ilk2say1) = 5 Then
                            If Mid(ilk2say1, 1, 2) = 65 Then
                                ilk2say1 = Val(65536) - Val(ilk2say1)
                                negatif = "-"
                            Else : negatif = " " : ilk2say1 = "0"

                            End If
                        Else : negatif = " "
                        End If
                    End If

                    If Len(ilk2say1) = 1 Then seviye2 = "0.0" + ilk2say1
                    If Len(ilk2say1) = 2 Then seviye2 = "0." + ilk2say1
                    If Len(ilk2say1) = 3 Then seviye2 = Mid(ilk2say1, 1, 1) + "." + Mid(ilk2say1, 2, 2)
                    If Len(ilk2say1) = 4 Then seviye2 = Mid(ilk2say1, 1, 2) + "." + Mid(ilk2say1, 3, 2)
                    If Len(ilk2say1) = 5 Then seviye2 = Mid(ilk2say1, 1, 3) + "." + Mid(ilk2say1, 4, 2)
                    i = Val(i) + Val(2)
                    ilk2say = Dosyaveri(i)
                    ilk2say1 = (Dosyaveri(i + 1))
                    HexDosya = ilk2say
                    Hexecevir()
                    ' saat0 keeps the first converted entry; the second conversion is used
                    ' straight from HexDosya1 in the Max line, so nothing may call Hexecevir
                    ' between these steps and that line.
                    Dim saat0 As String

                    saat0 = HexDosya1

                    HexDosya = ilk2say1
                    Hexecevir()

                    i = Val(i) + Val(2)

                    If Len(kurDakika) = 1 Then kurDakika = "0" + kurDakika
                    If Len(KurSaat) = 1 Then KurSaat = "0" + KurSaat
                    If Len(KurGun) = 1 Then KurGun = "0" + KurGun
                    If Len(KurAy) = 1 Then KurAy = "0" + KurAy
                    If Len(KurYil) = 1 Then KurYil = "0" + KurYil

                    ' The Max line carries the date before the day is incremented below.
                    sw2.WriteLine("Max " + KurGun + "." + KurAy + ".20" + KurYil + " " + saat0 + ":" + HexDosya1 + "  " + seviye2)

                    ilk2say = Dosyaveri(i)
                    ilk2say1 = (Dosyaveri(i + 1))
                    '2 bayti birleþtirip make hex ediyor
                    HexDosya = ilk2say
                    Hexecevir()
                    ilk2say = HexDosya1

                    HexDosya = ilk2say1
                    Hexecevir()
                    ilk2say1 = HexDosya1

                    ilk2say = ilk2say + ilk2say1
                    ilk2say1 = Convert.ToInt32(ilk2say, 16)
                    negatif = ""

                    If eksicek = True Then
                        If Len(ilk2say1) = 5 Then
                            If Mid(ilk2say1, 1, 2) = 65 Then
                                ilk2say1 = Val(65536) - Val(ilk2say1)
                                negatif = "-"
                            Else : negatif = " " : ilk2say1 = "0"

                            End If
                        Else : negatif = " "
                        End If
                    End If

                    If Len(ilk2say1) = 1 Then seviye2 = "0.0" + ilk2say1
                    If Len(ilk2say1) = 2 Then seviye2 = "0." + ilk2say1
                    If Len(ilk2say1) = 3 Then seviye2 = Mid(ilk2say1, 1, 1) + "." + Mid(ilk2say1, 2, 2)
                    If Len(ilk2say1) = 4 Then seviye2 = Mid(ilk2say1, 1, 2) + "." + Mid(ilk2say1, 3, 2)
                    If Len(ilk2say1) = 5 Then seviye2 = Mid(ilk2say1, 1, 3) + "." + Mid(ilk2say1, 4, 2)

                    i = Val(i) + Val(2)
                    ilk2say = Dosyaveri(i)
                    ilk2say1 = (Dosyaveri(i + 1))
                    HexDosya = ilk2say
                    Hexecevir()
                    Dim saat1 As String
                    saat1 = HexDosya1

                    HexDosya = ilk2say1
                    Hexecevir()

                    i = Val(i) + Val(2)

                    If Len(kurDakika) = 1 Then kurDakika = "0" + kurDakika
                    If Len(KurSaat) = 1 Then KurSaat = "0" + KurSaat
                    If Len(KurGun) = 1 Then KurGun = "0" + KurGun
                    If Len(KurAy) = 1 Then KurAy = "0" + KurAy
                    If Len(KurYil) = 1 Then KurYil = "0" + KurYil

                    sw2.WriteLine("Min " + KurGun + "." + KurAy + ".20" + KurYil + " " + saat1 + ":" + HexDosya1 + "  " + seviye2)
                    sw2.WriteLine("         ")

                    ' KurGun is incremented as a number and GunHesabi is called; the padding at
                    ' the top of the inner loop restores two digits before the date is printed or
                    ' compared.
                    KurGun = Val(KurGun) + Val(1)
                    Call GunHesabi()

                    Do
                        Dim ilk2say2, ilk2say3 As String
                        Dim seviye3 As String
                        ' Unlike the first loop, this one advances the time before writing, since
                        ' the last row of the previous day was already written.
                        kurDakika = Val(kaydaralığı) + Val(kurDakika)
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


                        ' Decodes the reading the same way as above, using separate variables.
                        ilk2say2 = Dosyaveri(i)
                        ilk2say3 = (Dosyaveri(i + 1))
                        '2 bayti birleþtirip make hex ediyor
                        HexDosya = ilk2say2
                        Hexecevir()
                        ilk2say2 = HexDosya1

                        HexDosya = ilk2say3
                        Hexecevir()
                        ilk2say3 = HexDosya1

                        ilk2say2 = ilk2say2 + ilk2say3
                        ilk2say3 = Convert.ToInt32(ilk2say2, 16)

                        negatif = ""


                        If eksicek = True Then
                            If Len(ilk2say3) = 5 Then
                                If Mid(ilk2say3, 1, 2) = 65 Then
                                    ilk2say3 = Val(65536) - Val(ilk2say3)
                                    negatif = "-"
                                Else : negatif = " " : ilk2say3 = "0"

                                End If
                            Else : negatif = " "
                            End If
                        End If

                        If Len(ilk2say3) = 1 Then seviye3 = "0.0" + ilk2say3
                        If Len(ilk2say3) = 2 Then seviye3 = "0." + ilk2say3
                        If Len(ilk2say3) = 3 Then seviye3 = Mid(ilk2say3, 1, 1) + "." + Mid(ilk2say3, 2, 2)
                        If Len(ilk2say3) = 4 Then seviye3 = Mid(ilk2say3, 1, 2) + "." + Mid(ilk2say3, 3, 2)
                        If Len(ilk2say3) = 5 Then seviye3 = Mid(ilk2say3, 1, 3) + "." + Mid(ilk2say3, 4, 2)

                        Dim strSaat2$ = KurSaat
                        If KurSaat = 24 Then strSaat2 = "00"

                        ' Writes one reading row per record.
                        sw2.WriteLine(KurGun + "." + KurAy + ".20" + KurYil + "  " + strSaat2 + ":" + kurDakika + "     " + negatif + "" + seviye3)

                        If i = 1000000 Then GoTo Bitis
                        If (KurGun = Mid(SonTarih.Text, 1, 2)) And (KurAy = Mid(SonTarih.Text, 4, 2)) And (KurYil = Mid(SonTarih.Text, 7, 2)) And (KurSaat = Mid(SonTarih.Text, 11, 2)) And (kurDakika = Mid(SonTarih.Text, 14, 2)) Then GoTo Bitis
                        If Dosyaveri(i) = "S" Then GoTo Bitis
                        i = i + 2

                        ' After intSayi rows the inner loop ends, and the outer loop writes the
                        ' next day's Max and Min lines.
                        If intSayi = 1 Then Exit Do Else intSayi = intSayi - 1


                    Loop Until 3 = 3 And 2 = 4

                End While
            End If

' Normal ends, the SonTarih match, an "S" entry and the index cap all arrive here, and setupokut
' marks success.
Bitis:
            sw.Close()
            sw2.Close()
            setupokut = True
        Catch ex As Exception
            ' Any exception shows its message and clears veriokut and setupokut; whatever was
            ' already written stays in both files.
            MessageBox.Show(ex.Message)
            veriokut = False
            sw2.Close()
            setupokut = False
        End Try
        ' Both writers are closed again after the Try, so the success path and the failure path
        ' end with them closed.
        sw2.Close()
        sw.Close()
        ' Verigec is reset after every run, whether it succeeded or failed.
        Verigec = "&B00000000"


        If setupokut = True Then
            ' Process.Start on a .txt path opens the report with the program the shell associates
            ' with that file type.
            System.Diagnostics.Process.Start(raporDosyaAdi)
            Mesaj.Visible = True
        End If
        ' The raw and report file names are shown even when the run failed.
        HamDosyaAdi.Visible = True
        HamDosyaAdi.Text = DosyaAdi

        TxtDosyaAdi.Text = raporDosyaAdi
        TxtDosyaAdi.Visible = True
    End Sub

End Class
