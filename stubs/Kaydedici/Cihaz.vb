' Cihaz.vb - A STAND-IN FOR A RECORDER DEVICE (limnigraf, water-level recorder).
' Not part of Limnigraf2007: it plays the device the program talks to, written only from what the
' program sends and parses (AnaSayfa1.3/.6/.10/.12/.14, Anasayfa1.4, 001 AnaSayfa1.7, ADSLModem.5).
' This file keeps the recorder's state and builds the frames it answers with.
Imports System.Collections.Generic

Public Class Cihaz
    ' ---- settings, as Limnigrafkur's "D" 1E frame carries them ----
    Public Bolge As Integer = 5              ' region (byte)
    Public Havza As Integer = 12             ' basin (byte)
    Public Istasyon As Integer = 2301        ' station (16 bit)
    Public Esel As Integer = 1000            ' staff gauge value (16 bit)
    Public OrtUrt As Integer = 4             ' readings per record
    Public Aralik As Integer = 15            ' minutes between readings; record period = OrtUrt * Aralik
    Public Bolen As Integer = 1              ' divisor
    Public AlarmKodu As Integer = &HD4       ' alarm enables: 0x80 upper, 0x40 lower, 0x20 fast (+0x14)
    Public HizAlarm As Integer = 1000        ' fast-rise limit (cm per record)
    Public AltAlarm As Integer = 50          ' lower limit (cm)
    Public UstAlarm As Integer = 250         ' upper limit (cm)
    Public Cfg As Integer = &H93             ' unit (low nibble 0 mm, 3 cm, 4 2mm), high nibble B = RS485 on
    Public Sifre As Integer = 1923           ' password
    Public SeriNo As Integer = 4711          ' serial number (16 bit)
    Public Tip As Integer = 17               ' 17 / 11 optical, 33 pressure
    Public Pil As Integer = &H46             ' battery counter byte: 0x146 -> 2560/(1024-326) = 3.66 V
    Public Kurulum As DateTime               ' install time (whole minutes)
    Public Bekleme As Integer = 0            ' minutes from install to the next record slot
    Public SaatFarki As TimeSpan = TimeSpan.Zero   ' device clock minus PC clock
    Public Yeni As Boolean = False           ' a new device answers the settings read with "IND"
    Public Resetli As Boolean = False        ' reset ("r3") and not set up since: "Is" frames instead of "IS"
    ' ---- alarms ----
    Public ZorlaAlarm As Integer = 0         ' alarm bits forced by an argument or the flag file
    Public UstSifir As DateTime = DateTime.MinValue   ' readings up to these times no longer alarm
    Public AltSifir As DateTime = DateTime.MinValue
    Public HizSifir As DateTime = DateTime.MinValue
    ' ---- the last five ring (incoming call) and data transfer times, newest first ----
    Public Ziller As New List(Of DateTime)
    Public Aktarimlar As New List(Of DateTime)

    Public Const EnCokBayt As Integer = 262144

    Public Function Simdi() As DateTime
        Return DateTime.Now.Add(SaatFarki)
    End Function

    Public Function Periyot() As Integer
        Return Math.Max(1, OrtUrt * Aralik)
    End Function

    ' Minutes from a setup time to the next record slot, worked out as Limnigrafkur does.
    Public Function BeklemeHesapla(zaman As DateTime) As Integer
        Dim p = Periyot()
        If p >= 60 Then Return Math.Max(0, Math.Min(255, p - zaman.Minute))
        If p <= 1 Then Return 0
        Return p - (zaman.Minute Mod p)
    End Function

    ' ---- the memory of level readings ----

    Public Shared Fark As Integer = 0        ' --fark: cm added to every reading

    ' A plain, deterministic level curve in cm: a daily wave and a slower one, moved by Fark. A
    ' reading below the gauge zero goes as 16 bits, 65536 + v.
    Public Shared Function Seviye(t As DateTime) As Integer
        Dim dk = (t - New DateTime(2000, 1, 1)).TotalMinutes
        Dim v = 150 + 40 * Math.Sin(2 * Math.PI * dk / 1440) + 12 * Math.Sin(2 * Math.PI * dk / (1440 * 5.3))
        Return (CInt(Math.Round(v)) + Fark) And &HFFFF
    End Function

    ' The first record is one period after the slot that follows the install time.
    Public Function IlkKayit() As DateTime
        Return Kurulum.AddMinutes(Bekleme + Periyot())
    End Function

    ' Records of the first day, counted as DosyaOl counts them:
    ' (60 - install minute) / period, cut, plus (60 / period) x (23 - install hour).
    Public Function IlkGunKayit() As Integer
        Dim p = Periyot()
        Return CInt(Fix((60 - Kurulum.Minute) / p)) + CInt(60 / p * (23 - Kurulum.Hour))
    End Function

    Public Function GunKayit() As Integer
        Return Math.Max(1, CInt(60 / Periyot() * 24))
    End Function

    Public Function KayitSayisi() As Integer
        Dim ilk = IlkKayit(), simdi = Me.Simdi()
        If simdi < ilk Then Return 0
        Dim n = CLng(Fix((simdi - ilk).TotalMinutes / Periyot())) + 1
        Return CInt(Math.Min(n, EnCokBayt \ 2 - 8))
    End Function

    Public Function KayitZamani(k As Integer) As DateTime
        Return IlkKayit().AddMinutes(CDbl(k) * Periyot())
    End Function

    ' True when record k opens a new day (so the day before gets its max/min trailer).
    Public Function GunBasi(k As Integer) As Boolean
        Dim n1 = IlkGunKayit()
        If n1 <= 0 OrElse k < n1 Then Return False
        Return (k - n1) Mod GunKayit() = 0
    End Function

    ' The memory as the recorder sends it: each record 2 bytes (high, low) in cm; when a day is
    ' over, 8 bytes: max hi, max lo, max hh, max mm, min hi, min lo, min hh, min mm (BCD).
    Public Function Hafiza() As Byte()
        Dim b As New List(Of Byte)
        Dim n = KayitSayisi()
        Dim gunBas = 0
        For k = 0 To n - 1
            If k > 0 AndAlso GunBasi(k) Then
                b.AddRange(GunSonu(gunBas, k - 1))
                gunBas = k
            End If
            Dim v = Seviye(KayitZamani(k))
            b.Add(CByte(v >> 8)) : b.Add(CByte(v And &HFF))
            If b.Count >= EnCokBayt - 8 Then Exit For
        Next
        Return b.ToArray()
    End Function

    ' Index of the first record of the day that holds record k.
    Public Function GununIlki(k As Integer) As Integer
        Dim n1 = IlkGunKayit()
        If n1 <= 0 OrElse k < n1 Then Return 0
        Return n1 + ((k - n1) \ GunKayit()) * GunKayit()
    End Function

    Private Function EnBuyukEnKucuk(ilk As Integer, son As Integer) As (EnBuyuk As Integer, EnBuyukZaman As DateTime, EnKucuk As Integer, EnKucukZaman As DateTime)
        Dim maxV = -1, minV = Integer.MaxValue
        Dim maxT, minT As DateTime
        For k = ilk To son
            Dim t = KayitZamani(k), v = Seviye(t)
            If v > maxV Then maxV = v : maxT = t
            If v < minV Then minV = v : minT = t
        Next
        Return (maxV, maxT, minV, minT)
    End Function

    Private Function GunSonu(ilk As Integer, son As Integer) As Byte()
        Dim m = EnBuyukEnKucuk(ilk, son)
        Return New Byte() {CByte(m.EnBuyuk >> 8), CByte(m.EnBuyuk And &HFF), Bcd(Saat24(m.EnBuyukZaman)), Bcd(m.EnBuyukZaman.Minute),
                           CByte(m.EnKucuk >> 8), CByte(m.EnKucuk And &HFF), Bcd(Saat24(m.EnKucukZaman)), Bcd(m.EnKucukZaman.Minute)}
    End Function

    ' ---- alarms: latched from the readings crossing the enabled limits ----
    Public Function AlarmBitleri() As Integer
        Dim bitler = ZorlaAlarm
        Dim n = KayitSayisi()
        Dim onceki = -1
        For k = Math.Max(0, n - 5000) To n - 1
            Dim t = KayitZamani(k), v = Seviye(t)
            If (AlarmKodu And &H80) <> 0 AndAlso v > UstAlarm AndAlso t > UstSifir Then bitler = bitler Or &H80
            If (AlarmKodu And &H40) <> 0 AndAlso v < AltAlarm AndAlso t > AltSifir Then bitler = bitler Or &H40
            If (AlarmKodu And &H20) <> 0 AndAlso onceki >= 0 AndAlso v - onceki > HizAlarm AndAlso t > HizSifir Then bitler = bitler Or &H20
            onceki = v
        Next
        Return bitler
    End Function

    Public Sub AlarmSifirla(tur As Char)
        Dim simdi = Me.Simdi()
        Select Case tur
            Case "H"c : UstSifir = simdi : ZorlaAlarm = ZorlaAlarm And Not &H80
            Case "L"c : AltSifir = simdi : ZorlaAlarm = ZorlaAlarm And Not &H40
            Case "R"c : HizSifir = simdi : ZorlaAlarm = ZorlaAlarm And Not &H20
        End Select
    End Sub

    Public Shared Function AlarmHarfleri(harfler As String) As Integer
        Dim b = 0
        For Each c In harfler.ToUpperInvariant()
            Select Case c
                Case "H"c : b = b Or &H80
                Case "L"c : b = b Or &H40
                Case "R"c : b = b Or &H20
                Case "B"c : b = b Or &H10
            End Select
        Next
        Return b
    End Function

    ' ---- changes the program makes ----

    ' Limnigrafkur's frame: 44 1E then 30 bytes (see Ayarlar below for the order).
    Public Sub AyarCercevesiAl(c As Byte())
        Dim d = 2
        HizAlarm = c(d) Or (CInt(c(d + 1)) << 8)
        Bekleme = c(d + 2)
        Dim zaman As DateTime
        Try
            zaman = New DateTime(2000 + BcdDen(c(d + 4)), BcdDen(c(d + 5)), BcdDen(c(d + 6)),
                                 BcdDen(c(d + 8)), BcdDen(c(d + 9)), BcdDen(c(d + 10)))
        Catch ex As ArgumentException
            zaman = DateTime.Now
        End Try
        Bolge = c(d + 11) : Havza = c(d + 12)
        Istasyon = c(d + 13) Or (CInt(c(d + 14)) << 8)
        Esel = c(d + 15) Or (CInt(c(d + 16)) << 8)
        OrtUrt = c(d + 17) : Aralik = c(d + 18)
        AlarmKodu = c(d + 20)
        AltAlarm = c(d + 22) Or (CInt(c(d + 23)) << 8)
        UstAlarm = c(d + 24) Or (CInt(c(d + 25)) << 8)
        Bolen = c(d + 26)
        Cfg = c(d + 29)
        ' The frame sets the device clock, and recording starts anew from this install time.
        SaatFarki = zaman - DateTime.Now
        Kurulum = New DateTime(zaman.Year, zaman.Month, zaman.Day, zaman.Hour, zaman.Minute, 0)
        UstSifir = DateTime.MinValue : AltSifir = DateTime.MinValue : HizSifir = DateTime.MinValue
        Yeni = False
        Resetli = False
    End Sub

    ' The new-password frame: 44 07 newLo newHi 19 19 18 81 cfg.
    Public Sub SifreCercevesiAl(c As Byte())
        Sifre = c(2) Or (CInt(c(3)) << 8)
        Cfg = c(8)
    End Sub

    ' "r3" with the right password: the memory is cleared and recording starts again from now;
    ' the recorder answers with "Is" frames until new settings are loaded.
    Public Sub HafizaSil()
        Dim s = Simdi()
        Kurulum = New DateTime(s.Year, s.Month, s.Day, s.Hour, s.Minute, 0)
        Bekleme = BeklemeHesapla(Kurulum)
        UstSifir = DateTime.MinValue : AltSifir = DateTime.MinValue : HizSifir = DateTime.MinValue
        Resetli = True
    End Sub

    Public Sub AktarimOldu()
        Aktarimlar.Insert(0, Simdi())
        If Aktarimlar.Count > 5 Then Aktarimlar.RemoveAt(5)
    End Sub

    Public Sub ZilCaldi()
        Ziller.Insert(0, Simdi())
        If Ziller.Count > 5 Then Ziller.RemoveAt(5)
    End Sub

    ' ---- frames ----

    Public Shared Function Bcd(x As Integer) As Byte
        Return CByte(((x \ 10) Mod 10) * 16 + x Mod 10)
    End Function

    Public Shared Function BcdDen(b As Byte) As Integer
        Return (b >> 4) * 10 + (b And &HF)
    End Function

    ' The recorder counts hours 01-24: midnight is hour 24 (DosyaOl and GPRSDosyaOl expect it).
    Private Shared Function Saat24(t As DateTime) As Integer
        Return If(t.Hour = 0, 24, t.Hour)
    End Function

    ' 6 bytes yy mm dd weekday hh mm (BCD); with saat24 midnight 00:00 is day-1 24:00.
    Private Shared Function Tarih6(t As DateTime, saat24 As Boolean) As Byte()
        Dim g = t
        Dim hh = t.Hour
        If saat24 AndAlso t.Hour = 0 Then
            hh = 24
            If t.Minute = 0 Then g = t.AddDays(-1)
        End If
        Return New Byte() {Bcd(g.Year Mod 100), Bcd(g.Month), Bcd(g.Day), CByte(g.DayOfWeek), Bcd(hh), Bcd(t.Minute)}
    End Function

    Private Shared Sub Koy(f As Byte(), i As Integer, ParamArray b As Byte())
        Array.Copy(b, 0, f, i, b.Length)
    End Sub

    Private Shared Sub Koy16(f As Byte(), i As Integer, v As Integer)
        f(i) = CByte(v And &HFF) : f(i + 1) = CByte((v >> 8) And &HFF)
    End Sub

    ' Bytes 5-31 of a settings frame: the same order as Limnigrafkur's frame body.
    Private Sub AyarlariKoy(f As Byte())
        Koy16(f, 5, HizAlarm)
        f(7) = CByte(Bekleme And &HFF) : f(8) = 0
        Koy(f, 9, Tarih6(Kurulum, False))
        f(15) = 0
        f(16) = CByte(Bolge And &HFF) : f(17) = CByte(Havza And &HFF)
        Koy16(f, 18, Istasyon) : Koy16(f, 20, Esel)
        f(22) = CByte(OrtUrt And &HFF) : f(23) = CByte(Aralik And &HFF) : f(24) = 8
        f(25) = CByte(AlarmKodu And &HFF) : f(26) = 0
        Koy16(f, 27, AltAlarm) : Koy16(f, 29, UstAlarm)
        f(31) = CByte(Bolen And &HFF)
        ' 32-61 ring times, 62-91 transfer times, 6 bytes each, all FF when empty
        For i = 0 To 4
            Koy(f, 32 + 6 * i, If(i < Ziller.Count, Tarih6(Ziller(i), False), Bos6()))
            Koy(f, 62 + 6 * i, If(i < Aktarimlar.Count, Tarih6(Aktarimlar(i), False), Bos6()))
        Next
    End Sub

    Private Shared Function Bos6() As Byte()
        Return New Byte() {&HFF, &HFF, &HFF, &HFF, &HFF, &HFF}
    End Function

    Private Function SonKayitZamani() As DateTime
        Dim n = KayitSayisi()
        Return If(n = 0, Kurulum, KayitZamani(n - 1))
    End Function

    Private Sub HafizaBoyuKoy(f As Byte(), i As Integer, boy As Integer)
        Koy16(f, i, boy Mod 32768)
        f(i + 2) = CByte(&HA1 + 2 * (boy \ 32768))
    End Sub

    ' The settings read's answer: the "IS" frame, 171 bytes, as SetupOku reads it; after a reset
    ' the "Is" frame. hafizaBoyu: the memory's length in bytes.
    Public Function AyarCercevesi(hafizaBoyu As Integer) As Byte()
        If Resetli Then Return ResetCercevesi(hafizaBoyu)
        Dim f(170) As Byte
        f(0) = AscB("I") : f(1) = AscB("S") : f(2) = 0 : f(3) = &HA1 : f(4) = 0
        AyarlariKoy(f)
        f(136) = CByte(Cfg And &HFF)
        Dim simdi = Me.Simdi()
        Koy16(f, 137, Seviye(simdi))
        ' 139-146: the current day's minimum and maximum, each with hh mm at reversed places
        Dim n = KayitSayisi()
        If n > 0 Then
            Dim m = EnBuyukEnKucuk(GununIlki(n - 1), n - 1)
            Koy16(f, 139, m.EnKucuk) : f(141) = Bcd(m.EnKucukZaman.Minute) : f(142) = Bcd(Saat24(m.EnKucukZaman))
            Koy16(f, 143, m.EnBuyuk) : f(145) = Bcd(m.EnBuyukZaman.Minute) : f(146) = Bcd(Saat24(m.EnBuyukZaman))
        Else
            Dim v = Seviye(simdi)
            Koy16(f, 139, v) : f(141) = Bcd(simdi.Minute) : f(142) = Bcd(simdi.Hour)
            Koy16(f, 143, v) : f(145) = Bcd(simdi.Minute) : f(146) = Bcd(simdi.Hour)
        End If
        Koy(f, 147, Tarih6(SonKayitZamani(), True))
        HafizaBoyuKoy(f, 153, hafizaBoyu)
        f(156) = CByte(AlarmBitleri() And &HFF)
        f(157) = CByte(Pil And &HFF)
        Koy(f, 161, Tarih6(simdi, False))
        Koy16(f, 168, SeriNo)
        f(170) = CByte(Tip And &HFF)
        Return f
    End Function

    ' "Is" frame of a reset recorder, 171 bytes, byte 3 = A1, as ResetSetupOku reads it.
    Private Function ResetCercevesi(hafizaBoyu As Integer) As Byte()
        Dim r(170) As Byte
        r(0) = AscB("I") : r(1) = AscB("s") : r(2) = 0 : r(3) = &HA1 : r(4) = 0
        AyarlariKoy(r)
        Koy(r, 92, Tarih6(SonKayitZamani(), True))
        HafizaBoyuKoy(r, 98, hafizaBoyu)
        r(136) = CByte(Cfg And &HFF)
        Koy16(r, 163, SeriNo)
        r(165) = CByte(Tip And &HFF)
        Return r
    End Function

    ' Download header, 173 bytes: "ID" + the frame the settings read answers with ("IS", read by
    ' VeriSetup, or after a reset "Is", read by ResetVeriSetup: every index + 2).
    Public Function IndirmeBasligi(hafizaBoyu As Integer) As Byte()
        Dim r = AyarCercevesi(hafizaBoyu)
        Dim f(r.Length + 1) As Byte
        f(0) = AscB("I") : f(1) = AscB("D")
        Array.Copy(r, 0, f, 2, r.Length)
        Return f
    End Function

    ' "IND" identification of a new device: 49 4E 44 03 00 serLo serHi type.
    Public Function YeniCihazCercevesi() As Byte()
        Return New Byte() {AscB("I"), AscB("N"), AscB("D"), 3, 0, CByte(SeriNo And &HFF), CByte(SeriNo >> 8), CByte(Tip And &HFF)}
    End Function

    Private Shared Function AscB(s As String) As Byte
        Return CByte(AscW(s(0)))
    End Function
End Class
