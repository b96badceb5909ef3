' Builds or extends a station's level text file from the raw record buffer Dosyaveri, reading
' every value from two entries that pass through Hexecevir via the HexDosya/HexDosya1 fields
' before being joined and parsed as hexadecimal. When no file exists for the installation date, it
' writes a header and walks the buffer forward from index 175. It steps the timestamp by one
' record interval per value and inserts a MAX/MIN block after each day. When the file exists, it
' walks the buffer backward from the "S" end marker, stepping timestamps down from SonTarih until
' it meets the last time already stored. It then appends the new lines oldest first and rewrites
' the file. Form controls supply names and dates, and shared fields such as d, BeklemeSuresi,
' eksicek, HafizaDosyaAdi, setupokut and veriokut carry state to and from the rest of the class.
#Region "  Imports  "
Imports System.IO
Imports System.IO.Ports
#End Region

Partial Public Class ADSLModem
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Takes no arguments. Its results are the text file on disk, setupokut on the new-file path,
    ''' and a message in the Liste grid when the update path fails.
    ''' </summary>
    Sub GPRSDosyaOl()

        ' d is shared with the rest of the class and is reused below as the cursor into line3
        ' while reading, merging and writing. Resetting it here keeps an earlier call's value out
        ' of this run.
        d = 0

        Dim KlasorAdiz As String
        Dim HavzaNo3 As String
        Dim IstasyonNo5 As String
        Dim DosyaAdi1, line2 As String
        Dim SatirSayisi As Integer
        Dim SiraN As String
        Dim YBitisN As String
        Dim SignedN As String
        Dim HesapN As String
        Dim AralikSaat As String
        Dim SaatAraligi As String
        Dim CihazSaat As String
        Dim KayitAraligi As String
        Dim SaatGun As String
        Dim DigerSaat As String
        Dim Isaret As String
        Dim KayitSayaci As Integer
        Dim VeriIndeks As Integer
        Dim SatirNo As Integer
        Dim Deger, Deger2 As String
        Dim DosyaHesapla As String
        Dim line As String
        Dim GetDataY As Integer
        Dim SonGun, SonAy, SonYil, SonSaat, SonDakika As String
        Dim EskiDakika As String
        Dim MaxSaat, MaxDakika As String
        Dim MinSaat, MinDakika As String

        KlasorAdiz = KlasorAdi.Text

        ' The folder must exist before either StreamWriter below opens a file in it.
        ' CreateDirectory is only reached when the folder is absent.
        If Directory.Exists(KlasorAdiz) Then
        Else
            Directory.CreateDirectory(KlasorAdiz)
        End If

        ' Pads GunSayisi to three digits: "1" becomes "001" and "12" becomes "012". A value
        ' already three long is left alone.
        If Len(GunSayisi) = 1 Then
            GunSayisi = "00" & GunSayisi
        End If
        If Len(GunSayisi) = 2 Then
            GunSayisi = "0" & GunSayisi
        End If

        ' KurTar.Text is read by fixed character positions: day 1-2, month 4-5, year 7-8, hour
        ' 11-12 and minute 14-15. It must keep that layout for every date computed here to be
        ' right.
        KurGun = Mid(KurTar.Text, 1, 2)
        KurAy = Mid(KurTar.Text, 4, 2)
        KurYil = Mid(KurTar.Text, 7, 2)
        KurSaat = Mid(KurTar.Text, 11, 2)
        kurDakika = Mid(KurTar.Text, 14, 2)

        'Kaç dakikada bir okuma yapýlacak
        KayitAraligi = Val(OrtUrt.Text) * Val(Aralik.Text)

        ' KayitAraligi is the number of minutes between stored records, found as readings per
        ' record times reading interval. The minutes left until the next full hour are divided by
        ' it to count the records still due in the installation hour.
        CihazSaat = Val(60) - Val(Mid(KurTar.Text, 14, 2)) 'cihazin dakikasi kac dakika sonra tam saati gosterecek
        CihazSaat = Val(CihazSaat) / Val(KayitAraligi)

        ' The quotient is cut to a two-digit whole count through its text. If the decimal comma
        ' sits at position 3 the fraction is dropped, and at position 2 a leading zero is added,
        ' so 45/10 = "4,5" becomes "04". A whole quotient keeps its own text.
        If Mid(CihazSaat, 3, 1) = "," Then CihazSaat = Mid(CihazSaat, 1, 2)
        If Mid(CihazSaat, 2, 1) = "," Then CihazSaat = "0" & Mid(CihazSaat, 1, 1)
        ' Counts the full hours after the installation hour up to midnight. Installed at hour 14,
        ' this is 24 - 14 - 1 = 9.
        DosyaHesapla = Val(24) - Val(Mid(KurTar.Text, 11, 2)) - Val(1) 'saati geride bulunan kac kayit yapacak
        SaatAraligi = Val(60) / Val(KayitAraligi)
        Deger2 = Val(SaatAraligi) * Val(DosyaHesapla)

        ' KayitSayaci is the number of records from the first one to the end of the installation
        ' day, used by the new-file writer to place the first MAX/MIN block. Example: installed at
        ' 14:15 with a 10-minute interval, this is 6 records per hour * 9 hours + 4 = 58.
        KayitSayaci = Val(Deger2) + Val(Mid(CihazSaat, 1, 2))


        ' The basin number is padded to three digits and the station number to five for the file
        ' name. An entry of any other length leaves the variable unset, so that part of the name
        ' comes out empty.
        If Len(Havza.Text) = 3 Then
            HavzaNo3 = Havza.Text
        End If
        If Len(Havza.Text) = 2 Then
            HavzaNo3 = "0" & Havza.Text
        End If
        If Len(Havza.Text) = 1 Then
            HavzaNo3 = "00" & Havza.Text
        End If

        If Len(Istasyom.Text) = 5 Then
            IstasyonNo5 = Istasyom.Text
        End If
        If Len(Istasyom.Text) = 4 Then
            IstasyonNo5 = "0" & Istasyom.Text
        End If
        If Len(Istasyom.Text) = 3 Then
            IstasyonNo5 = "00" & Istasyom.Text
        End If
        If Len(Istasyom.Text) = 2 Then
            IstasyonNo5 = "000" & Istasyom.Text
        End If
        If Len(Istasyom.Text) = 1 Then
            IstasyonNo5 = "0000" & Istasyom.Text
        End If


        ' The file name is <folder>\basin-station-yymmdd.txt, dated by KurTar. Later calls with
        ' the same basin, station and installation date therefore find and extend the same file.
        DosyaAdi1 = KlasorAdi.Text & "\" & HavzaNo3 & "-" & IstasyonNo5 & "-" & Mid(KurTar.Text, 7, 2) & Mid(KurTar.Text, 4, 2) & Mid(KurTar.Text, 1, 2) & ".txt"
        SatirSayisi = 0

        'Bilgisayara dosya var mý yok mu diye sorulur
        If File.Exists(DosyaAdi1) Then

            'Modemde okunan dosya sifira kurulu ise bilgisayarda dosyayi siler
            Dim SifirBuldum As String
            Dim SifirboyutyerinikesiyorumS As Integer

            ' Only the third line of the HafizaDosyaAdi file is kept after three reads.
            Dim sifiroku As StreamReader = New StreamReader(HafizaDosyaAdi)

            SifirBuldum = sifiroku.ReadLine()
            SifirBuldum = sifiroku.ReadLine()
            SifirBuldum = sifiroku.ReadLine()

            sifiroku.Close()

            ' Keeps the text from character 31 with its last five characters dropped. In the
            ' header this method writes, the version value also starts at character 31. Example:
            ' "Versiyon................  11  0 Byte" is 36 long, so Mid takes 36 - 35 = 1
            ' character, giving "0".
            SifirboyutyerinikesiyorumS = Len(SifirBuldum) - 35
            SifirBuldum = Mid(SifirBuldum, 31, SifirboyutyerinikesiyorumS)

            ' The string is compared to a number, so it is converted first. A zero deletes the
            ' local file, which sends control to the new-file branch below so the file is rebuilt
            ' with a fresh header.
            If SifirBuldum = 0 Then
                File.Delete(DosyaAdi1)
            End If

        End If


        If File.Exists(DosyaAdi1) Then

            ' line3 holds the whole existing file plus the appended lines, and line4 collects the
            ' new lines newest first. An index past either bound throws, and that exception is
            ' handled by the Catch at the end of this branch.
            Dim line3(1000000) As String
            Dim line4(100000) As String

            Dim sr As StreamReader = New StreamReader(DosyaAdi1)

            GetDataY = 40000

            Try

                ' The first ten lines are the header written by the new-file branch. Index 9 is
                ' the "Son Kayıt Tarihi\Saati.." line, whose date starts at character 27, right
                ' after its 26-character label.
                line3(0) = sr.ReadLine()
                line3(1) = sr.ReadLine()
                line3(2) = sr.ReadLine()
                line3(3) = sr.ReadLine()
                line3(4) = sr.ReadLine()
                line3(5) = sr.ReadLine()
                line3(6) = sr.ReadLine()
                line3(7) = sr.ReadLine()
                line3(8) = sr.ReadLine()
                line2 = sr.ReadLine()
                line3(9) = line2
                d = 10

                ' Hour of the device's last record. Hour 24 is taken as 0, so a record at midnight
                ' counts no full hours into the day.
                DosyaHesapla = Val(Mid(SonTarih.Text, 11, 2))
                If DosyaHesapla = 24 Then
                    DosyaHesapla = 0
                End If


                SaatAraligi = Val(24 * 60) / Val(KayitAraligi)
                AralikSaat = SaatAraligi

                ' HesapN becomes the number of records from midnight up to and including the last
                ' record. Example: SonTarih 14:30 with a 10-minute interval gives 6*14 + 30/10 =
                ' 87, the records 00:10 through 14:30. A fraction below one, such as 5/10 = "0,5",
                ' is raised to 1.
                SaatAraligi = Val(60) / Val(KayitAraligi)
                Deger2 = Val(SaatAraligi) * Val(DosyaHesapla)

                CihazSaat = Val(Mid(SonTarih.Text, 14, 2)) / Val(KayitAraligi)
                If Mid(CihazSaat, 1, 2) = "0," Or Mid(CihazSaat, 1, 2) = "0." Then CihazSaat = 1
                Deger2 = Val(CihazSaat) + Val(Deger2)
                HesapN = Deger2

                ' These timestamp parts are stepped backward one record at a time while the buffer
                ' is walked.
                SonGun = Mid(SonTarih.Text, 1, 2)
                SonAy = Mid(SonTarih.Text, 4, 2)
                SonYil = Mid(SonTarih.Text, 7, 2)
                SonSaat = Mid(SonTarih.Text, 11, 2)
                SonDakika = Mid(SonTarih.Text, 14, 2)

                ' YBitisN is the device's last-record time in the data-line layout "dd.mm.20yy
                ' hh:mm". SignedN starts equal to it and then becomes the timestamp of each older
                ' record in turn.
                YBitisN = Mid(SonTarih.Text, 1, 2) & "." & Mid(SonTarih.Text, 4, 2) & ".20" & Mid(SonTarih.Text, 7, 2) & "  " & Mid(SonTarih.Text, 11, 5)
                SignedN = Mid(SonTarih.Text, 1, 2) & "." & Mid(SonTarih.Text, 4, 2) & ".20" & Mid(SonTarih.Text, 7, 2) & "  " & Mid(SonTarih.Text, 11, 5)

                ' SiraN is the last record time already stored in the file.
                SiraN = Mid(line2, 27, 15)


                ' Hour 00 is rewritten as 24 because the generated timestamps run hours 01 to 24,
                ' with 24 standing for midnight. Without this, a stored midnight time could never
                ' match a generated one and the backward walk would not stop there.
                If Mid(SiraN, 11, 2) = "00" Then
                    Mid(SiraN, 11, 2) = "24"
                End If

                SiraN = Mid(SiraN, 1, 2) & "." & Mid(SiraN, 4, 2) & ".20" & Mid(SiraN, 7, 2) & "  " & Mid(SiraN, 11, 5)

                ' Equal times mean the device holds nothing newer than the file, so nothing is
                ' written and the file is left as it is.
                If SiraN = YBitisN Then
                Else
                    line2 = Mid(line2, 27, 2) & "." & Mid(line2, 30, 2) & ".20" & Mid(line2, 33, 2) & "  " & Mid(line2, 37, 5)
                    d = 9

                    Try
                        ' Reads the rest of the file into line3 from index 10 until ReadLine
                        ' returns Nothing. The first Nothing slot then marks where new lines will
                        ' be appended.
                        While Not line3(d) = Nothing

                            d = d + 1
                            line3(d) = sr.ReadLine()
                        End While

                    Catch exp As Exception

                        ' On a read failure the reader is closed and the merge continues with the
                        ' lines read so far.
                        sr.Close()

                    End Try

                    sr.Close()

                    Do

                        ' Searches forward from index 0 for the "S" entry that ends the raw data.
                        ' If no marker appears in the first million entries, the method leaves
                        ' without touching the file.
                        If Dosyaveri(VeriIndeks) = "S" Then
                            Exit Do
                        End If

                        VeriIndeks = VeriIndeks + 1
                        If VeriIndeks = 1000000 Then
                            Exit Sub
                        End If

                    Loop

                    Do
                        ' Walks backward two entries per record, starting with the pair just
                        ' before the "S" marker. The lower index holds the high part, so SaatGun
                        ' is placed before DigerSaat when the pair is joined.
                        VeriIndeks = VeriIndeks - 1
                        DigerSaat = Dosyaveri(VeriIndeks)
                        SaatGun = Dosyaveri(VeriIndeks - 1)


                        HexDosya = DigerSaat
                        Hexecevir()
                        DigerSaat = HexDosya1
                        HexDosya = SaatGun
                        Hexecevir()
                        SaatGun = HexDosya1
                        SaatGun = SaatGun & DigerSaat

                        DigerSaat = Convert.ToInt32(SaatGun, 16)

                        ' The integer is shown in hundredths with a dot: 7 gives 0.07, 45 gives
                        ' 0.45, 123 gives 1.23, 4567 gives 45.67 and 12345 gives 123.45.
                        If Len(DigerSaat) = 1 Then Deger = "0.0" & DigerSaat
                        If Len(DigerSaat) = 2 Then Deger = "0." & DigerSaat
                        If Len(DigerSaat) = 3 Then Deger = Mid(DigerSaat, 1, 1) & "." & Mid(DigerSaat, 2, 2)
                        If Len(DigerSaat) = 4 Then Deger = Mid(DigerSaat, 1, 2) & "." & Mid(DigerSaat, 3, 2)
                        If Len(DigerSaat) = 5 Then Deger = Mid(DigerSaat, 1, 3) & "." & Mid(DigerSaat, 4, 2)

                        SignedN = SignedN & "     " & Deger

                        ' Each record consumed brings the day count one step closer to midnight.
                        HesapN = HesapN - 1
                        line4(SatirNo) = SignedN

                        ' Cuts line4's text back to its timestamp "dd.mm.20yy  hh:mm", the same
                        ' layout as SiraN. Reaching the file's last stored time therefore ends the
                        ' walk.
                        line = Mid(line4(SatirNo), 1, 6) & "20" & Mid(line4(SatirNo), 9, 2) & Mid(line4(SatirNo), 11, 7)

                        If line = SiraN Then

                        Else
                            ' HesapN reaching zero means the record just read was the first of its
                            ' day. In the raw data, the previous day's MIN/MAX block sits right
                            ' before it, so that block is decoded here and the date moves back one
                            ' day.
                            If HesapN = 0 Then


                                ' Resets the count to a full day's records, for example 1440/10 =
                                ' 144.
                                HesapN = Val(24 * 60) / Val(KayitAraligi)


                                If Len(SonGun) = 1 Then SonGun = "0" & SonGun
                                If Len(SonAy) = 1 Then SonAy = "0" & SonAy
                                If Len(SonYil) = 1 Then SonYil = "0" & SonYil

                                ' Day 0 becomes 31 of the previous month, and month 0 becomes 12
                                ' of the previous year. A 31 in February becomes 29 only in the
                                ' two-digit years listed, otherwise 28. A 31 in April, June,
                                ' September or November becomes 30.
                                SonGun = SonGun - 1
                                If SonGun = "0" Or SonGun = "00" Or Mid(SonGun, 1, 1) = "-" Then
                                    SonGun = "31"
                                    SonAy = SonAy - 1
                                End If
                                If SonAy = "00" Or SonAy = "0" Or Mid(SonAy, 1, 1) = "-" Then
                                    SonAy = "12"
                                    SonYil = SonYil - 1
                                End If
                                If Len(SonAy) = 1 Then SonAy = "0" & SonAy
                                If SonAy = "02" Or SonAy = "2" Then
                                    If SonGun = 31 Then
                                        If SonYil = "08" Or SonYil = 12 Or SonYil = 16 Or SonYil = 20 Or SonYil = 24 Or SonYil = 28 Or SonYil = 32 Or SonYil = 36 Or SonYil = 40 Or SonYil = 44 Or SonYil = 48 Or SonYil = 52 Or SonYil = 56 Or SonYil = 60 Or SonYil = 64 Or SonYil = 68 Or SonYil = 72 Then
                                            SonGun = 29
                                        Else
                                            SonGun = "28"
                                        End If
                                    End If
                                End If
                                If SonGun = 31 Then
                                    If SonAy = "01" Or SonAy = "03" Or SonAy = "05" Or SonAy = "07" Or SonAy = "08" Or SonAy = 10 Or SonAy = 12 Then
                                        SonGun = 31
                                    Else
                                        SonGun = "30"
                                    End If
                                End If

                                ' The block is read in reverse of its stored order (max value, max
                                ' hour/minute, min value, min hour/minute). The walk therefore
                                ' meets the minimum's minute and hour first, then its value, then
                                ' the maximum's time and value, each pair two entries further
                                ' back.
                                VeriIndeks = VeriIndeks - 1
                                VeriIndeks = VeriIndeks - 1

                                MinDakika = Dosyaveri(VeriIndeks)
                                MinSaat = Dosyaveri(VeriIndeks - 1)

                                HexDosya = MinDakika
                                Hexecevir()
                                MinDakika = HexDosya1
                                HexDosya = MinSaat
                                Hexecevir()
                                MinSaat = HexDosya1


                                VeriIndeks = VeriIndeks - 2

                                DigerSaat = Dosyaveri(VeriIndeks)
                                SaatGun = Dosyaveri(VeriIndeks - 1)


                                HexDosya = DigerSaat
                                Hexecevir()
                                DigerSaat = HexDosya1
                                HexDosya = SaatGun
                                Hexecevir()
                                SaatGun = HexDosya1
                                SaatGun = SaatGun & DigerSaat

                                DigerSaat = Convert.ToInt32(SaatGun, 16)

                                If Len(DigerSaat) = 1 Then Deger = "0.0" & DigerSaat
                                If Len(DigerSaat) = 2 Then Deger = "0." & DigerSaat
                                If Len(DigerSaat) = 3 Then Deger = Mid(DigerSaat, 1, 1) & "." & Mid(DigerSaat, 2, 2)
                                If Len(DigerSaat) = 4 Then Deger = Mid(DigerSaat, 1, 2) & "." & Mid(DigerSaat, 3, 2)
                                If Len(DigerSaat) = 5 Then Deger = Mid(DigerSaat, 1, 3) & "." & Mid(DigerSaat, 4, 2)

                                ' Lines are stored newest first, so the block goes in as blank,
                                ' Min, Max, blank. Reversing on output gives blank, Max, Min,
                                ' blank, the order the new-file writer uses.
                                SatirNo = SatirNo + 1
                                line4(SatirNo) = "    "
                                SatirNo = SatirNo + 1

                                If Len(SonGun) = 1 Then SonGun = "0" & SonGun
                                If Len(SonAy) = 1 Then SonAy = "0" & SonAy
                                If Len(SonYil) = 1 Then SonYil = "0" & SonYil
                                ' The Min and Max lines carry the day already moved back, which is
                                ' the day the block belongs to. Hour and minute are used as
                                ' Hexecevir returns them.
                                line4(SatirNo) = "Min " & SonGun & "." & SonAy & ".20" & SonYil & " " & MinSaat & ":" & MinDakika & "  " & Deger

                                VeriIndeks = VeriIndeks - 1
                                VeriIndeks = VeriIndeks - 1

                                MaxDakika = Dosyaveri(VeriIndeks)
                                MaxSaat = Dosyaveri(VeriIndeks - 1)


                                HexDosya = MaxDakika
                                Hexecevir()
                                MaxDakika = HexDosya1
                                HexDosya = MaxSaat
                                Hexecevir()
                                MaxSaat = HexDosya1
                                VeriIndeks = VeriIndeks - 2

                                DigerSaat = Dosyaveri(VeriIndeks)
                                SaatGun = Dosyaveri(VeriIndeks - 1)


                                HexDosya = DigerSaat
                                Hexecevir()
                                DigerSaat = HexDosya1
                                HexDosya = SaatGun
                                Hexecevir()
                                SaatGun = HexDosya1
                                SaatGun = SaatGun & DigerSaat

                                DigerSaat = Convert.ToInt32(SaatGun, 16)

                                If Len(DigerSaat) = 1 Then Deger = "0.0" & DigerSaat
                                If Len(DigerSaat) = 2 Then Deger = "0." & DigerSaat
                                If Len(DigerSaat) = 3 Then Deger = Mid(DigerSaat, 1, 1) & "." & Mid(DigerSaat, 2, 2)
                                If Len(DigerSaat) = 4 Then Deger = Mid(DigerSaat, 1, 2) & "." & Mid(DigerSaat, 3, 2)
                                If Len(DigerSaat) = 5 Then Deger = Mid(DigerSaat, 1, 3) & "." & Mid(DigerSaat, 4, 2)

                                SatirNo = SatirNo + 1

                                If Len(SonGun) = 1 Then SonGun = "0" & SonGun
                                If Len(SonAy) = 1 Then SonAy = "0" & SonAy
                                If Len(SonYil) = 1 Then SonYil = "0" & SonYil

                                line4(SatirNo) = "Max " & SonGun & "." & SonAy & ".20" & SonYil & " " & MaxSaat & ":" & MaxDakika & "  " & Deger
                                SatirNo = SatirNo + 1
                                line4(SatirNo) = "    "
                            End If
                            ' Steps the timestamp back one record interval for the next older
                            ' record.
                            EskiDakika = SonDakika
                            SonDakika = Val(SonDakika) - Val(KayitAraligi)
                            'bekleme suresini bazi cihazlara 00 yapiyorlar
                            If BeklemeSuresi = 0 Then
                                ' With no waiting time and hourly records, the minute is kept and
                                ' only the hour steps back, with hour 0 written as 24.
                                If KayitAraligi = 60 Then
                                    SonDakika = EskiDakika
                                    SonSaat = Val(SonSaat) - Val(1)
                                    If SonSaat = 0 Then
                                        SonSaat = "24"
                                    End If
                                End If
                            End If

                            ' A negative minute borrows an hour: -60 becomes 00, and other
                            ' negatives get 60 added, so 05 - 10 = -5 becomes 55 of the previous
                            ' hour. Hours wrap from 0 to 24 and from -1 to 23. The date changes
                            ' only through the HesapN count above, never here.
                            If Mid(SonDakika, 1, 1) = "-" Then
                                If SonDakika = "-60" Then
                                    SonDakika = "00"
                                    SonSaat = Val(SonSaat) - Val(1)
                                    If SonSaat = 0 Then
                                        SonSaat = "24"
                                    End If
                                Else
                                    SonDakika = Val(SonDakika) + Val(60)
                                    SonSaat = Val(SonSaat) - Val(1)
                                    If SonSaat = 0 Then
                                        SonSaat = "24"
                                    End If
                                    If SonSaat = -1 Then
                                        SonSaat = "23"
                                    End If
                                End If
                                If SonDakika = "-120" Then
                                    SonDakika = "00"
                                    SonSaat = Val(SonSaat) - Val(1)
                                    If SonSaat = 0 Then
                                        SonSaat = "24"
                                    End If
                                    SonSaat = Val(SonSaat) - Val(1)
                                    If SonSaat = 0 Then
                                        SonSaat = "24"
                                    End If
                                    If SonSaat = -1 Then
                                        SonSaat = "23"
                                    End If
                                End If
                            End If

                        End If
                        ' Padding keeps every part two digits, so SignedN has the fixed layout
                        ' that the textual comparisons depend on.
                        If Len(SonDakika) = 1 Then SonDakika = "0" & SonDakika
                        If Len(SonSaat) = 1 Then SonSaat = "0" & SonSaat
                        If Len(SonGun) = 1 Then SonGun = "0" & SonGun
                        If Len(SonAy) = 1 Then SonAy = "0" & SonAy
                        If Len(SonYil) = 1 Then SonYil = "0" & SonYil
                        SignedN = SonGun & "." & SonAy & ".20" & SonYil & "  " & SonSaat & ":" & SonDakika

                        If line = SiraN Then
                            ' Merge step: d is moved to the first empty slot of line3, just past
                            ' the file's existing lines.
                            d = 0
                            Do
                                If line3(d) = Nothing Then
                                    ' SignedN is reset to the newest record time so that the write
                                    ' loop knows where the merged content ends.
                                    SignedN = Mid(SonTarih.Text, 1, 2) & "." & Mid(SonTarih.Text, 4, 2) & ".20" & Mid(SonTarih.Text, 7, 2) & "  " & Mid(SonTarih.Text, 11, 5)

                                    Do
                                        ' Copies line4 in reverse, from the entry before the
                                        ' matched one down to index 0. This skips the duplicate of
                                        ' the file's last line and appends the new lines oldest
                                        ' first.
                                        SatirNo = SatirNo - 1
                                        line3(d) = line4(SatirNo)
                                        d = d + 1

                                        ' Once the newest line (index 0) has been copied, the
                                        ' version and last-record header lines are refreshed.
                                        If SatirNo = 0 Then
                                            line3(2) = "Versiyon................  11  " & HafizaD.Text

                                            line3(9) = "Son Kayıt Tarihi\Saati..  " & SonTarih.Text
                                            sr.Close()
                                            ' A StreamWriter opened with only a path overwrites
                                            ' the file, so line3 must hold the complete content at
                                            ' this point.
                                            Dim sw2 As StreamWriter = New StreamWriter(DosyaAdi1)

                                            d = 0

                                            ' Writes from the top until a line whose first 17
                                            ' characters equal the newest timestamp, then writes
                                            ' that line and stops. The loop also stops at 699999
                                            ' lines.
                                            Do
                                                sw2.WriteLine(line3(d))
                                                d = d + 1
                                                If d = 699999 Then
                                                    Exit Do
                                                End If
                                                If (SignedN = Mid(line3(d), 1, 17)) Then
                                                    Exit Do
                                                End If
                                            Loop

                                            sw2.WriteLine(line3(d))
                                            sw2.Close()

                                            Exit Sub
                                        End If
                                    Loop

                                End If
                                d = d + 1
                            Loop
                        End If

                        ' Moves to the next line slot and one entry back. Together with the
                        ' decrement at the top of the loop, this steps two entries per record.
                        SatirNo = SatirNo + 1
                        VeriIndeks = VeriIndeks - 1

                    Loop

                End If
            Catch exp As Exception
                ' Any exception on the update path, including an index past the line arrays, is
                ' reported in column C16 of grid row RowDeger.
                Liste.Rows(RowDeger).Cells("C16").Value = "Yeni Dosya Olusmadi"
                sr.Close()
            Finally
                ' Finally closes the reader on every way out of the Try, including the early Exit
                ' Sub calls.
                sr.Close()
            End Try

        Else

            ' Yeni limnigraftan veri alýyorsa

            Dim sw As StreamWriter = New StreamWriter(KlasorAdi.Text & "\" & HavzaNo3 & "-" & IstasyonNo5 & "-" & Mid(KurTar.Text, 7, 2) & Mid(KurTar.Text, 4, 2) & Mid(KurTar.Text, 1, 2) & ".txt")
            ' The new-file writer reads Dosyaveri from index 175. SatirSayisi is its cursor and
            ' moves two entries per value.
            Try


                SatirSayisi = 175

                ' The header is 15 lines. The update path later relies on index 2 holding the
                ' version and index 9 holding the last-record time at character 27.
                sw.WriteLine("  ")
                sw.WriteLine(KlasorAdi.Text & "\" & HavzaNo3 & "-" & IstasyonNo5 & "-" & Mid(KurTar.Text, 7, 2) & Mid(KurTar.Text, 4, 2) & Mid(KurTar.Text, 1, 2) & ".txt")
                sw.WriteLine("Versiyon................  11  " & HafizaD.Text)
                If CihazType = "Basinc" Then
                    sw.WriteLine("Limnigraf Tipi..........  Basınç Sensörlü")
                Else
                    sw.WriteLine("Limnigraf Tipi..........  Optik Kodlu")
                End If
                sw.WriteLine("Bölge...................  " & Bolge.Text)
                sw.WriteLine("Havza...................  " & Havza.Text)
                sw.WriteLine("Istasyon................  " & Istasyom.Text)
                sw.WriteLine("Kurulum Tarihi ve Saati.  " & KurTar.Text)
                ' The first record time is the installation minute plus the waiting time, then one
                ' record interval. Hours run 01 to 24, so 25 wraps to 01. Example: installed at
                ' 14:15 with waiting 5 and interval 10 gives 14:20 and then 14:30.
                kurDakika = Val(BeklemeSuresi) + Val(kurDakika)
                If kurDakika >= 60 Then
                    kurDakika = "00"
                    KurSaat = Val(KurSaat) + Val(1)
                    If KurSaat = 25 Then KurSaat = "01"
                End If
                kurDakika = Val(kurDakika) + Val(KayitAraligi)
                'Cihazýn tam saatinde okuma yapmadýgý durumlarý da burada
                'duzeltiyoruz.
                If BeklemeSuresi = 0 Then
                    ' With no waiting time, an overflow keeps its remainder, so 55 + 10 becomes 05
                    ' of the next hour.
                    If kurDakika >= 60 Then
                        kurDakika = Val(kurDakika) - Val(60)
                        KurSaat = Val(KurSaat) + Val(1)
                        If KurSaat = 25 Then KurSaat = "01"
                    End If
                End If
                ' Any overflow still left snaps to 00 of the next hour, so 50 + 10 becomes 00 and
                ' 14 becomes 15.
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

                sw.WriteLine("İlk Kayıt Tarihi\Saati..  " & KurGun & "/" & KurAy & "/" & KurYil & "  " & KurSaat & ":" & kurDakika)
                sw.WriteLine("Son Kayıt Tarihi\Saati..  " & SonTarih.Text)
                sw.WriteLine("Okuma Sayisi............  " & OrtUrt.Text)
                sw.WriteLine("Okuma Araligi (Dakika)... " & Aralik.Text)
                sw.WriteLine("Kayit Aralığı (Dakika)... " & KayitAraligi)
                sw.WriteLine("                                   ")
                sw.WriteLine("  TARİH     SAAT     SEVİYE(m)")

                ' With an empty memory ("0 Byte") only the header is written and control falls
                ' through to kapat. Otherwise the first record time is already set, so the loop is
                ' entered at uc, skipping the time step.
                If HafizaD.Text = "0 Byte" Then
                Else
                    GoTo uc

ikiyeayirma:

                    ' ikiyeayirma advances the time by one record interval, using the same
                    ' overflow rules as the first record.
                    kurDakika = Val(KayitAraligi) + Val(kurDakika)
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

uc:

                    ' Reads one value from two entries, the first as the high part, joined and
                    ' parsed as hexadecimal.
                    DigerSaat = Dosyaveri(SatirSayisi)
                    SaatGun = Dosyaveri(SatirSayisi + 1)


                    HexDosya = DigerSaat
                    Hexecevir()
                    DigerSaat = HexDosya1
                    HexDosya = SaatGun
                    Hexecevir()
                    SaatGun = HexDosya1
                    DigerSaat = DigerSaat & SaatGun


                    SaatGun = Convert.ToInt32(DigerSaat, 16)

                    Isaret = ""

                    ' When eksicek is set, a five-digit value starting with 65 is taken as
                    ' negative, 65536 - v, so 65436 gives 100 and is written as -1.00. Other
                    ' five-digit values are written as 0. All remaining values get a space where
                    ' the sign would go.
                    If eksicek = True Then
                        If Len(SaatGun) = 5 Then
                            If Mid(SaatGun, 1, 2) = 65 Then
                                SaatGun = Val(65536) - Val(SaatGun)
                                Isaret = "-"
                            Else
                                Isaret = " "
                                SaatGun = "0"
                            End If
                        Else
                            Isaret = " "
                        End If
                    End If

                    If Len(SaatGun) = 1 Then Deger = "0.0" & SaatGun
                    If Len(SaatGun) = 2 Then Deger = "0." & SaatGun
                    If Len(SaatGun) = 3 Then Deger = Mid(SaatGun, 1, 1) & "." & Mid(SaatGun, 2, 2)
                    If Len(SaatGun) = 4 Then Deger = Mid(SaatGun, 1, 2) & "." & Mid(SaatGun, 3, 2)
                    If Len(SaatGun) = 5 Then Deger = Mid(SaatGun, 1, 3) & "." & Mid(SaatGun, 4, 2)

                    sw.WriteLine(KurGun & "." & KurAy & ".20" & KurYil & "  " & KurSaat & ":" & kurDakika & "     " & Isaret & Deger)

                    ' Writing stops at kapat when the cursor reaches one million, when the written
                    ' time equals SonTarih to the minute, or when the current entry is the "S"
                    ' marker. The time test compares text, so both sides must be zero-padded the
                    ' same way.
                    If SatirSayisi = 1000000 Then GoTo kapat
                    If KurGun = Mid(SonTarih.Text, 1, 2) And KurAy = Mid(SonTarih.Text, 4, 2) And KurYil = Mid(SonTarih.Text, 7, 2) And KurSaat = Mid(SonTarih.Text, 11, 2) And kurDakika = Mid(SonTarih.Text, 14, 2) Then GoTo kapat
                    If Dosyaveri(SatirSayisi) = "S" Then GoTo kapat
                    SatirSayisi = SatirSayisi + 2
                    ' KayitSayaci counts down the records left in the installation day, and at 1
                    ' the daily block follows. In the 14:15 example with waiting 5, the 58 records
                    ' run from 14:30 to 24:00.
                    If KayitSayaci = 1 Then
                    Else
                        KayitSayaci = KayitSayaci - 1
                        GoTo ikiyeayirma
                    End If

                    Do
                        ' Each pass of this loop handles one day. KayitSayaci is reset to a full
                        ' day's records, 60/interval*24, for example 144.
                        KayitSayaci = Val(60) / Val(KayitAraligi) * Val(24)
                        sw.WriteLine("         ")

                        ' The day's maximum is read first: a value pair, then an hour/minute pair,
                        ' written as MAX under the day just finished.
                        DigerSaat = Dosyaveri(SatirSayisi)
                        SaatGun = Dosyaveri(SatirSayisi + 1)


                        HexDosya = DigerSaat
                        Hexecevir()
                        DigerSaat = HexDosya1
                        HexDosya = SaatGun
                        Hexecevir()
                        SaatGun = HexDosya1
                        DigerSaat = DigerSaat & SaatGun


                        SaatGun = Convert.ToInt32(DigerSaat, 16)

                        Isaret = ""

                        If eksicek = True Then
                            If Len(SaatGun) = 5 Then
                                If Mid(SaatGun, 1, 2) = 65 Then
                                    SaatGun = Val(65536) - Val(SaatGun)
                                    Isaret = "-"
                                Else
                                    Isaret = " "
                                    SaatGun = "0"
                                End If
                            Else
                                Isaret = " "
                            End If

                        End If

                        If Len(SaatGun) = 1 Then Deger = "0.0" & SaatGun
                        If Len(SaatGun) = 2 Then Deger = "0." & SaatGun
                        If Len(SaatGun) = 3 Then Deger = Mid(SaatGun, 1, 1) & "." & Mid(SaatGun, 2, 2)
                        If Len(SaatGun) = 4 Then Deger = Mid(SaatGun, 1, 2) & "." & Mid(SaatGun, 3, 2)
                        If Len(SaatGun) = 5 Then Deger = Mid(SaatGun, 1, 3) & "." & Mid(SaatGun, 4, 2)
                        SatirSayisi = Val(SatirSayisi) + Val(2)
                        DigerSaat = Dosyaveri(SatirSayisi)
                        SaatGun = Dosyaveri(SatirSayisi + 1)


                        ' Hour and minute come straight from Hexecevir, one entry each, and are
                        ' not padded before being written.
                        HexDosya = DigerSaat
                        Hexecevir()
                        MaxSaat = HexDosya1
                        HexDosya = SaatGun
                        Hexecevir()
                        MaxDakika = HexDosya1
                        SatirSayisi = Val(SatirSayisi) + Val(2)
                        If Len(kurDakika) = 1 Then kurDakika = "0" & kurDakika
                        If Len(KurSaat) = 1 Then KurSaat = "0" & KurSaat
                        If Len(KurGun) = 1 Then KurGun = "0" & KurGun
                        If Len(KurAy) = 1 Then KurAy = "0" & KurAy
                        If Len(KurYil) = 1 Then KurYil = "0" & KurYil
                        sw.WriteLine("MAX " & KurGun & "." & KurAy & ".20" & KurYil & " " & MaxSaat & ":" & MaxDakika & "  " & Deger)

                        ' The minimum follows in the same layout, value pair and then hour/minute
                        ' pair, and is written as MIN.
                        DigerSaat = Dosyaveri(SatirSayisi)
                        SaatGun = Dosyaveri(SatirSayisi + 1)


                        HexDosya = DigerSaat
                        Hexecevir()
                        DigerSaat = HexDosya1
                        HexDosya = SaatGun
                        Hexecevir()
                        SaatGun = HexDosya1
                        DigerSaat = DigerSaat & SaatGun


                        SaatGun = Convert.ToInt32(DigerSaat, 16)

                        Isaret = ""

                        If eksicek = True Then
                            If Len(SaatGun) = 5 Then
                                If Mid(SaatGun, 1, 2) = 65 Then
                                    SaatGun = Val(65536) - Val(SaatGun)
                                    Isaret = "-"
                                Else
                                    Isaret = " "
                                    SaatGun = "0"
                                End If
                            Else
                                Isaret = " "
                            End If

                        End If

                        If Len(SaatGun) = 1 Then Deger = "0.0" & SaatGun
                        If Len(SaatGun) = 2 Then Deger = "0." & SaatGun
                        If Len(SaatGun) = 3 Then Deger = Mid(SaatGun, 1, 1) & "." & Mid(SaatGun, 2, 2)
                        If Len(SaatGun) = 4 Then Deger = Mid(SaatGun, 1, 2) & "." & Mid(SaatGun, 3, 2)
                        If Len(SaatGun) = 5 Then Deger = Mid(SaatGun, 1, 3) & "." & Mid(SaatGun, 4, 2)

                        SatirSayisi = Val(SatirSayisi) + Val(2)


                        DigerSaat = Dosyaveri(SatirSayisi)
                        SaatGun = Dosyaveri(SatirSayisi + 1)


                        HexDosya = DigerSaat
                        Hexecevir()
                        MinSaat = HexDosya1
                        HexDosya = SaatGun
                        Hexecevir()
                        MinDakika = HexDosya1
                        SatirSayisi = Val(SatirSayisi) + Val(2)
                        If Len(kurDakika) = 1 Then kurDakika = "0" & kurDakika
                        If Len(KurSaat) = 1 Then KurSaat = "0" & KurSaat
                        If Len(KurGun) = 1 Then KurGun = "0" & KurGun
                        If Len(KurAy) = 1 Then KurAy = "0" & KurAy
                        If Len(KurYil) = 1 Then KurYil = "0" & KurYil
                        sw.WriteLine("MIN " & KurGun & "." & KurAy & ".20" & KurYil & " " & MinSaat & ":" & MinDakika & "  " & Deger)
                        sw.WriteLine("         ")
                        ' The day number is incremented and GunHesabi is called right after. Every
                        ' following record uses the new date.
                        KurGun = Val(KurGun) + Val(1)

                        GunHesabi()

                        ' Writes the next day's records with the same time stepping and stop
                        ' checks as the first day. The loop leaves after KayitSayaci records,
                        ' unless a stop condition sends control to kapat first.
                        Do
                            kurDakika = Val(KayitAraligi) + Val(kurDakika)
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

                            DigerSaat = Dosyaveri(SatirSayisi)
                            SaatGun = Dosyaveri(SatirSayisi + 1)


                            HexDosya = DigerSaat
                            Hexecevir()
                            DigerSaat = HexDosya1
                            HexDosya = SaatGun
                            Hexecevir()
                            SaatGun = HexDosya1
                            DigerSaat = DigerSaat & SaatGun


                            SaatGun = Convert.ToInt32(DigerSaat, 16)
                            Isaret = ""

                            If eksicek = True Then

                                If Len(SaatGun) = 5 Then
                                    If Mid(SaatGun, 1, 2) = 65 Then
                                        SaatGun = Val(65536) - Val(SaatGun)
                                        Isaret = "-"
                                    Else
                                        Isaret = " "
                                        SaatGun = "0"
                                    End If
                                Else
                                    Isaret = " "
                                End If

                            End If


                            If Len(SaatGun) = 1 Then Deger = "0.0" & SaatGun
                            If Len(SaatGun) = 2 Then Deger = "0." & SaatGun
                            If Len(SaatGun) = 3 Then Deger = Mid(SaatGun, 1, 1) & "." & Mid(SaatGun, 2, 2)
                            If Len(SaatGun) = 4 Then Deger = Mid(SaatGun, 1, 2) & "." & Mid(SaatGun, 3, 2)
                            If Len(SaatGun) = 5 Then Deger = Mid(SaatGun, 1, 3) & "." & Mid(SaatGun, 4, 2)

                            sw.WriteLine(KurGun & "." & KurAy & ".20" & KurYil & "  " & KurSaat & ":" & kurDakika & "     " & Isaret & Deger)
                            If SatirSayisi = 1000000 Then GoTo kapat
                            If KurGun = Mid(SonTarih.Text, 1, 2) And KurAy = Mid(SonTarih.Text, 4, 2) And KurYil = Mid(SonTarih.Text, 7, 2) And KurSaat = Mid(SonTarih.Text, 11, 2) And kurDakika = Mid(SonTarih.Text, 14, 2) Then GoTo kapat
                            If Dosyaveri(SatirSayisi) = "S" Then GoTo kapat
                            SatirSayisi = SatirSayisi + 2
                            If KayitSayaci = 1 Then Exit Do
                            KayitSayaci = KayitSayaci - 1
                        Loop
                    Loop

                End If

' kapat is where the new-file writer finishes, and setupokut reports that the file was written.
kapat:
                sw.Close()
                setupokut = True

            Catch exp As Exception
                ' On any exception veriokut and setupokut are cleared, and the partly written file
                ' is closed as it stands.
                veriokut = False

                sw.Close()
                setupokut = False
            End Try

            sw.Close()

        End If

    End Sub

End Class
