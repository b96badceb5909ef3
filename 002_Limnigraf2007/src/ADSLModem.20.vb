Partial Public Class ADSLModem
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Ends a manual VeriOku download: copies the memory dump into the raw file under C:\Limdat up
    ''' to the "S" marker, then writes the report .txt from the same buffer and shows both names.
    ''' Called on the Receive thread, so the form is written only through the setters.
    ''' </summary>
    Sub DosyaOl()
        ' ZamanAsimi is disabled before any file work so it cannot act in the middle of the long
        ' write; nothing in this method enables it again.
        ZamanAsimi.Enabled = False
        ' GunSayisi is padded to three characters for the raw file name: "7" becomes "007" and the
        ' next test then sees length 3 and leaves it alone, while "45" becomes "045".
        If Len(GunSayisi) = 1 Then GunSayisi = "00" & GunSayisi
        If Len(GunSayisi) = 2 Then GunSayisi = "0" & GunSayisi

        ' The raw file name is the three-digit basin, the five-digit station, the three-character
        ' GunSayisi, a dot, the two-character year kept by VeriSetup and "M". DosyaAdi repeats the
        ' same path so HamDosyaAdiSet can show it at the end.
        Dim sw As New System.IO.StreamWriter("C:\Limdat\" & HavzaAdi & IstasyonAdi & GunSayisi & "." & Kurulumyil & "M")
        DosyaAdi = "C:\Limdat\" & HavzaAdi & IstasyonAdi & GunSayisi & "." & Kurulumyil & "M"
        ' KurTarih has VeriSetup's layout "dd/mm/yy  hh:mm": day, month and year start at 1, 4 and
        ' 7, hour at 11 and minute at 14. For "25/03/07  14:30" these give 25, 03, 07, 14 and 30.
        KurGun = Mid(KurTarih, 1, 2)
        KurAy = Mid(KurTarih, 4, 2)
        KurYil = Mid(KurTarih, 7, 2)
        KurSaat = Mid(KurTarih, 11, 2)

        kurDakika = Mid(KurTarih, 14, 2)

        Dim kaydaralığı$, sayi$
        ' The record interval in minutes is the reading count times the reading interval, so 3
        ' readings every 5 minutes give 15. It is held as text and read back with Val wherever it
        ' is used.
        kaydaralığı = Val(OrtUrt.Text) * Val(Aralik.Text)
        ' The records left in the installation hour are (60 − minute) / interval. With minute 20
        ' and interval 15 this is 40/15.
        sayi = Val(60) - Val(Mid(KurTarih, 14, 2))
        sayi = Val(sayi) / Val(kaydaralığı)
        ' A fractional result written with a comma is cut to its whole part as two characters, so
        ' 40/15 = "2,666…" becomes "02" on the next line. A whole result such as 30/15 = "2" is
        ' left as it is.
        If Mid(sayi, 3, 1) = "," Then sayi = Mid(sayi, 1, 2)
        If Mid(sayi, 2, 1) = "," Then sayi = "0" & Mid(sayi, 1, 1)

        Dim strSaat$
        ' These are the whole hours left in the installation day after the current hour: for hour
        ' 14 this is 24 − 14 − 1 = 9.
        strSaat = Val(24) - Val(Mid(KurTarih, 11, 2)) - Val(1)

        Dim kaydaralığımx$, bins$, intSayi%
        kaydaralığımx = Val(60) / Val(kaydaralığı)

        bins = Val(kaydaralığımx) * Val(strSaat)
        ' Records per hour (60/15 = 4) times the 9 remaining hours gives 36, and the 2 from the
        ' installation hour make intSayi 38. That is the number of level lines the first loop
        ' writes before it moves to full days.
        intSayi = Val(bins) + Val(Mid(sayi, 1, 2))

        Dim Havza1 As String
        Dim istasyonnumara As String
        If Len(Havza.Text) = 3 Then Havza1 = Havza.Text
        If Len(Havza.Text) = 2 Then Havza1 = "0" & Havza.Text
        If Len(Havza.Text) = 1 Then Havza1 = "00" & Havza.Text

        If Len(Istasyom.Text) = 5 Then istasyonnumara = Istasyom.Text
        If Len(Istasyom.Text) = 4 Then istasyonnumara = "0" & Istasyom.Text
        If Len(Istasyom.Text) = 3 Then istasyonnumara = "00" & Istasyom.Text
        If Len(Istasyom.Text) = 2 Then istasyonnumara = "000" & Istasyom.Text
        If Len(Istasyom.Text) = 1 Then istasyonnumara = "0000" & Istasyom.Text

        ' The report name is basin-station-yymmdd from the installation date, so basin "1",
        ' station "123" and date 25/03/07 give C:\Limdat\001-00123-070325.txt. raporDosyaAdi
        ' rebuilds the same path, so the two expressions must stay identical.
        Dim sw2 As New System.IO.StreamWriter("C:\Limdat\" & Havza1 & "-" & istasyonnumara & "-" & Mid(KurTarih, 7, 2) & Mid(KurTarih, 4, 2) & Mid(KurTarih, 1, 2) & ".txt")
        Dim raporDosyaAdi$ = "C:\Limdat\" & Havza1 & "-" & istasyonnumara & "-" & Mid(KurTarih, 7, 2) & Mid(KurTarih, 4, 2) & Mid(KurTarih, 1, 2) & ".txt"
        Try
            Dim i%

            ' The raw copy stops at the first "S" entry. If none appears by index 1000000, the
            ' jump to Bitis skips the whole report but still marks the run as done.
            Do
                If i = 1000000 Then GoTo Bitis
                If Dosyaveri(i) = "S" Then Exit Do
                sw.Write(Dosyaveri(i))
                i = i + 1
            Loop

            ' Level data starts at 175 after VeriSetup's 9-field head, else at 173.
            If Verim = True Then i = 175 Else i = 173
            ' The raw file is closed before the report starts. The later Close calls on it at
            ' Bitis and after the Try do not throw on an already closed StreamWriter.
            sw.Close()

            sw2.WriteLine("")
            sw2.WriteLine("c:\limdat\" & Havza1 & "-" & istasyonnumara & "-" & Mid(KurTarih, 7, 2) & Mid(KurTarih, 4, 2) & Mid(KurTarih, 1, 2) & ".txt")
            sw2.WriteLine("Versiyon................  11")
            If CihazType = "Basinc" Then sw2.WriteLine("Limnigraf Tipi..........  Basınç Sensörlü") Else sw2.WriteLine("Limnigraf Tipi..........  Optik Kodlu")

            sw2.WriteLine("Bölge...................  " & Bolge.Text)
            sw2.WriteLine("Havza...................  " & Havza.Text)
            sw2.WriteLine("Istasyon................  " & Istasyom.Text)

            Dim KurulumTarih$
            ' "20" is inserted before the two-digit year, so "25/03/07  14:30" becomes "25/03/2007
            ' 14:30".
            KurulumTarih = Mid(KurTarih, 1, 6) & "20" & Mid(KurTarih, 7, 9)
            sw2.WriteLine("Kurulum Tarihi ve Saati.  " & KurulumTarih)

            ' The first record time is the installation time plus BeklemeSuresi. A sum of 60 or
            ' more is snapped to minute "00" of the next hour rather than keeping the remainder.
            ' Hour 25 wraps to "01", while hour 24 is kept and printed as "00".
            kurDakika = Val(BeklemeSuresi) + Val(kurDakika)
            If kurDakika >= 60 Then
                kurDakika = "00"
                KurSaat = Val(KurSaat) + Val(1)
                If KurSaat = 25 Then KurSaat = "01"
            End If

            ' One record interval is then added. With BeklemeSuresi zero, an overflow keeps its
            ' remainder (50 + 15 = 65 gives minute 5 of the next hour); otherwise the check below
            ' snaps it to "00". Installation 14:30 with wait 10 and interval 15 gives 14:55.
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

            ' Val arithmetic drops leading zeros, so every part is padded back to two characters.
            ' The end test against SonTarih compares text, so it only matches padded values.
            If Len(kurDakika) = 1 Then kurDakika = "0" & kurDakika
            If Len(KurSaat) = 1 Then KurSaat = "0" & KurSaat
            If Len(KurGun) = 1 Then KurGun = "0" & KurGun
            If Len(KurAy) = 1 Then KurAy = "0" & KurAy
            If Len(KurYil) = 1 Then KurYil = "0" & KurYil

            sw2.WriteLine("Ilk Kayit Tarihi\Saati..  " & KurGun & "/" & KurAy & "/20" & KurYil & "  " & KurSaat & ":" & kurDakika)
            Dim SonKayitTarih$
            ' The last record time from the form gets the same "20" year prefix as the
            ' installation time.
            SonKayitTarih = Mid(SonTarih.Text, 1, 6) & "20" & Mid(SonTarih.Text, 7, 9)
            sw2.WriteLine("Son Kayit Tarihi\Saati..  " & SonKayitTarih)
            sw2.WriteLine("Okuma Sayisi............  " & OrtUrt.Text)
            sw2.WriteLine("Okuma Araliği (Dakika)... " & Aralik.Text)
            sw2.WriteLine("Kayit Araliği (Dakika)... " & kaydaralığı)
            sw2.WriteLine("                                   ")
            sw2.WriteLine("  TARIH     SAAT     SEVİYE(m)")
            ' VeriSetup writes HafizaD as the memory pointer followed by " Byte", so "0 Byte"
            ' means nothing was recorded and only the report header is written.
            If HafizaD.Text = "0 Byte" Then
            Else
                Dim ilk2say$, ilk2say1$
                Dim seviye2 As String
                Dim negatif As String

                Do
                    ' A level is two consecutive buffer entries. Each one goes through Hexecevir
                    ' via HexDosya and HexDosya1, and the two results are joined, first entry
                    ' first, and parsed as one hex number. If they come out as "01" and "2C",
                    ' "012C" gives 300.
                    ilk2say = Dosyaveri(i)
                    ilk2say1 = (Dosyaveri(i + 1))
                    HexDosya = ilk2say
                    Hexecevir()
                    ilk2say = HexDosya1

                    HexDosya = ilk2say1
                    Hexecevir()
                    ilk2say1 = HexDosya1

                    ilk2say = ilk2say & ilk2say1
                    ilk2say1 = Convert.ToInt32(ilk2say, 16)
                    negatif = ""

                    ' With eksicek set, a five-digit value starting with 65 (65000–65535) is taken
                    ' as a negative 16-bit value: 65436 gives 65536 − 65436 = 100 with a "-" sign.
                    ' Other five-digit values are written as 0. Every other value gets a space so
                    ' the columns line up. Without eksicek no sign character is added.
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

                    ' The value is in hundredths and gets two decimals according to its length: 5
                    ' → "0.05", 45 → "0.45", 300 → "3.00", 1234 → "12.34", 12345 → "123.45".
                    If Len(ilk2say1) = 1 Then seviye2 = "0.0" & ilk2say1
                    If Len(ilk2say1) = 2 Then seviye2 = "0." & ilk2say1
                    If Len(ilk2say1) = 3 Then seviye2 = Mid(ilk2say1, 1, 1) & "." & Mid(ilk2say1, 2, 2)
                    If Len(ilk2say1) = 4 Then seviye2 = Mid(ilk2say1, 1, 2) & "." & Mid(ilk2say1, 3, 2)
                    If Len(ilk2say1) = 5 Then seviye2 = Mid(ilk2say1, 1, 3) & "." & Mid(ilk2say1, 4, 2)
                    Dim strSaat1$ = KurSaat
                    If KurSaat = 24 Then strSaat1 = "00"

                    sw2.WriteLine(KurGun & "." & KurAy & ".20" & KurYil & "  " & strSaat1 & ":" & kurDakika & "     " & negatif & "" & seviye2)

                    ' Output ends at the index limit, when the printed record time matches
                    ' SonTarih exactly, or when the entry at the current index is "S".
                    If i = 1000000 Then GoTo Bitis
                    If (KurGun = Mid(SonTarih.Text, 1, 2)) And (KurAy = Mid(SonTarih.Text, 4, 2)) And (KurYil = Mid(SonTarih.Text, 7, 2)) And (KurSaat = Mid(SonTarih.Text, 11, 2)) And (kurDakika = Mid(SonTarih.Text, 14, 2)) Then GoTo Bitis
                    If Dosyaveri(i) = "S" Then GoTo Bitis
                    i = i + 2

                    ' intSayi counts the first day's remaining records. The loop leaves after the
                    ' last one without advancing the time, so the full-day loop must advance
                    ' before it prints.
                    If intSayi = 1 Then Exit Do Else intSayi = intSayi - 1

                    ' This is the same time step as before the loop: add the interval, keep the
                    ' remainder when BeklemeSuresi is zero, and otherwise snap an overflow to "00"
                    ' of the next hour.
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

                    If Len(kurDakika) = 1 Then kurDakika = "0" & kurDakika
                    If Len(KurSaat) = 1 Then KurSaat = "0" & KurSaat
                    If Len(KurGun) = 1 Then KurGun = "0" & KurGun
                    If Len(KurAy) = 1 Then KurAy = "0" & KurAy
                    If Len(KurYil) = 1 Then KurYil = "0" & KurYil
                Loop

                ' Each later day: the max/min block of the day just ended, then a full day of
                ' levels. Left only through GoTo Bitis.
                While 1 = 1

                    ' A full day holds 60 / interval × 24 records, which is 96 for a 15-minute
                    ' interval. The count is reset at the start of every day.
                    intSayi = Val(60) / Val(kaydaralığı) * Val(24)
                    sw2.WriteLine("         ")

                    ' Each day block opens with eight entries: the maximum level pair, its hour
                    ' and minute, then the minimum level pair, its hour and minute. The level
                    ' pairs are decoded as in the first loop.
                    ilk2say = Dosyaveri(i)
                    ilk2say1 = (Dosyaveri(i + 1))
                    HexDosya = ilk2say
                    Hexecevir()
                    ilk2say = HexDosya1

                    HexDosya = ilk2say1
                    Hexecevir()
                    ilk2say1 = HexDosya1

                    ilk2say = ilk2say & ilk2say1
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

                    If Len(ilk2say1) = 1 Then seviye2 = "0.0" & ilk2say1
                    If Len(ilk2say1) = 2 Then seviye2 = "0." & ilk2say1
                    If Len(ilk2say1) = 3 Then seviye2 = Mid(ilk2say1, 1, 1) & "." & Mid(ilk2say1, 2, 2)
                    If Len(ilk2say1) = 4 Then seviye2 = Mid(ilk2say1, 1, 2) & "." & Mid(ilk2say1, 3, 2)
                    If Len(ilk2say1) = 5 Then seviye2 = Mid(ilk2say1, 1, 3) & "." & Mid(ilk2say1, 4, 2)
                    i = Val(i) + Val(2)
                    ' The next two entries are the time of the maximum. The first is kept as
                    ' saat0; the second is left in HexDosya1 and printed as the minute.
                    ilk2say = Dosyaveri(i)
                    ilk2say1 = (Dosyaveri(i + 1))
                    HexDosya = ilk2say
                    Hexecevir()
                    Dim saat0 As String

                    saat0 = HexDosya1

                    HexDosya = ilk2say1
                    Hexecevir()

                    i = Val(i) + Val(2)

                    If Len(kurDakika) = 1 Then kurDakika = "0" & kurDakika
                    If Len(KurSaat) = 1 Then KurSaat = "0" & KurSaat
                    If Len(KurGun) = 1 Then KurGun = "0" & KurGun
                    If Len(KurAy) = 1 Then KurAy = "0" & KurAy
                    If Len(KurYil) = 1 Then KurYil = "0" & KurYil

                    ' The Max and Min lines use the date before KurGun is advanced, so they belong
                    ' to the day just finished.
                    sw2.WriteLine("Max " & KurGun & "." & KurAy & ".20" & KurYil & " " & saat0 & ":" & HexDosya1 & "  " & seviye2)

                    ilk2say = Dosyaveri(i)
                    ilk2say1 = (Dosyaveri(i + 1))
                    HexDosya = ilk2say
                    Hexecevir()
                    ilk2say = HexDosya1

                    HexDosya = ilk2say1
                    Hexecevir()
                    ilk2say1 = HexDosya1

                    ilk2say = ilk2say & ilk2say1
                    ilk2say1 = Convert.ToInt32(ilk2say, 16)
                    negatif = ""

                    ' The daily minimum is signed like every other level, as in AnaSayfa1.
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

                    If Len(ilk2say1) = 1 Then seviye2 = "0.0" & ilk2say1
                    If Len(ilk2say1) = 2 Then seviye2 = "0." & ilk2say1
                    If Len(ilk2say1) = 3 Then seviye2 = Mid(ilk2say1, 1, 1) & "." & Mid(ilk2say1, 2, 2)
                    If Len(ilk2say1) = 4 Then seviye2 = Mid(ilk2say1, 1, 2) & "." & Mid(ilk2say1, 3, 2)
                    If Len(ilk2say1) = 5 Then seviye2 = Mid(ilk2say1, 1, 3) & "." & Mid(ilk2say1, 4, 2)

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

                    If Len(kurDakika) = 1 Then kurDakika = "0" & kurDakika
                    If Len(KurSaat) = 1 Then KurSaat = "0" & KurSaat
                    If Len(KurGun) = 1 Then KurGun = "0" & KurGun
                    If Len(KurAy) = 1 Then KurAy = "0" & KurAy
                    If Len(KurYil) = 1 Then KurYil = "0" & KurYil

                    sw2.WriteLine("Min " & KurGun & "." & KurAy & ".20" & KurYil & " " & saat1 & ":" & HexDosya1 & "  " & seviye2)
                    sw2.WriteLine("         ")

                    ' The day is advanced only here, after the Min line, and GunHesabi is called
                    ' right after on the new value. The first loop never changes the date, so all
                    ' the first day's records carry the installation date.
                    KurGun = Val(KurGun) + Val(1)
                    Call GunHesabi()

                    Do
                        Dim ilk2say2, ilk2say3 As String
                        Dim seviye3 As String
                        ' Unlike the first loop, this loop advances the time before it reads,
                        ' because both loops leave right after printing a record.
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

                        If Len(kurDakika) = 1 Then kurDakika = "0" & kurDakika
                        If Len(KurSaat) = 1 Then KurSaat = "0" & KurSaat
                        If Len(KurGun) = 1 Then KurGun = "0" & KurGun
                        If Len(KurAy) = 1 Then KurAy = "0" & KurAy
                        If Len(KurYil) = 1 Then KurYil = "0" & KurYil


                        ' The level is decoded exactly as in the first loop, using the separate
                        ' variables ilk2say2, ilk2say3 and seviye3.
                        ilk2say2 = Dosyaveri(i)
                        ilk2say3 = (Dosyaveri(i + 1))
                        HexDosya = ilk2say2
                        Hexecevir()
                        ilk2say2 = HexDosya1

                        HexDosya = ilk2say3
                        Hexecevir()
                        ilk2say3 = HexDosya1

                        ilk2say2 = ilk2say2 & ilk2say3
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

                        If Len(ilk2say3) = 1 Then seviye3 = "0.0" & ilk2say3
                        If Len(ilk2say3) = 2 Then seviye3 = "0." & ilk2say3
                        If Len(ilk2say3) = 3 Then seviye3 = Mid(ilk2say3, 1, 1) & "." & Mid(ilk2say3, 2, 2)
                        If Len(ilk2say3) = 4 Then seviye3 = Mid(ilk2say3, 1, 2) & "." & Mid(ilk2say3, 3, 2)
                        If Len(ilk2say3) = 5 Then seviye3 = Mid(ilk2say3, 1, 3) & "." & Mid(ilk2say3, 4, 2)

                        Dim strSaat2$ = KurSaat
                        If KurSaat = 24 Then strSaat2 = "00"

                        sw2.WriteLine(KurGun & "." & KurAy & ".20" & KurYil & "  " & strSaat2 & ":" & kurDakika & "     " & negatif & "" & seviye3)

                        ' These are the same three end tests as in the first loop, and all of them
                        ' jump straight to Bitis.
                        If i = 1000000 Then GoTo Bitis
                        If (KurGun = Mid(SonTarih.Text, 1, 2)) And (KurAy = Mid(SonTarih.Text, 4, 2)) And (KurYil = Mid(SonTarih.Text, 7, 2)) And (KurSaat = Mid(SonTarih.Text, 11, 2)) And (kurDakika = Mid(SonTarih.Text, 14, 2)) Then GoTo Bitis
                        If Dosyaveri(i) = "S" Then GoTo Bitis
                        i = i + 2

                        ' The Loop Until condition below is always False. This Exit Do, taken when
                        ' the day's count runs out, and the jumps to Bitis are the only ways out;
                        ' the While then starts the next day's Max/Min block.
                        If intSayi = 1 Then Exit Do Else intSayi = intSayi - 1


                    Loop Until 3 = 3 And 2 = 4

                End While
            End If

' Every normal end arrives here, and setupokut True lets the report be opened below.
Bitis:
            sw.Close()
            sw2.Close()
            setupokut = True
        Catch ex As Exception
            ' On any exception the message is shown, veriokut and setupokut are cleared so the
            ' report is not opened, and the writer for the report is closed.
            MessageBox.Show(ex.Message)
            veriokut = False
            sw2.Close()
            setupokut = False
        End Try
        ' These closes run on both paths; closing an already closed writer does not throw.
        sw2.Close()
        sw.Close()
        ' The data is now on the PC, so BilgiOku and ResButon no longer ask for a transfer first.
        Verigecici = "&B00000000"


        ' Opens the report with the program associated with .txt files.
        If setupokut = True Then
            System.Diagnostics.Process.Start(raporDosyaAdi)
            MesajSet(True)
        End If
        ' The file names reach the form only through the setters, and they are passed on both
        ' success and failure.
        HamDosyaAdi1Set(True)
        HamDosyaAdiSet(DosyaAdi)

        TxtDosyaAdiSet(raporDosyaAdi)
        TxtDosyaAdi1Set(True)
    End Sub

End Class
