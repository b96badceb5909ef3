Imports System.Linq
Imports System.Reflection
Imports Microsoft.Win32
Imports Limnigraf2007.My

''' <summary>
''' AnaSayfa1 on a direct line (RS232/USB, Iletisim's first button) against the recorder stand-in.
''' </summary>
Public Class DogrudanHatTestleri

    Private Const KurulumAlindi As String = "Limnigrafdan Kurulum Değeri Alındı"
    Private Const KurulumYapildi As String = "Kurulum Başarıyla Yapılmıştır."

    ' AnaSayfa1 as "RS232 ve USB" opens it, on the port the registry keeps (the stand-in's when
    ' hat is given, with the negative-level option off).
    Friend Shared Function AnaSayfaAc(ByVal hat As Kaydedici) As AnaSayfa1
        If hat IsNot Nothing Then
            Registry.CurrentUser.SetValue("PortNo", hat.Port)
            Registry.CurrentUser.SetValue("EksiCheck", "False")
        End If
        MyProject.Forms.Iletisim.SecimYap = Nothing
        Dim f As New AnaSayfa1()
        f.Show()
        Return f
    End Function

    ' One test's line: the stand-in on a pty pair, the message boxes, and AnaSayfa1 once opened.
    Private Class Oturum
        Implements IDisposable
        Friend ReadOnly Hat As Kaydedici
        Friend ReadOnly Mesaj As New Mesajlar()
        Friend F As AnaSayfa1

        Friend Sub New(ParamArray secenek() As String)
            Hat = New Kaydedici("seri", secenek)
        End Sub

        ' Opens AnaSayfa1 (on the stand-in's port, or with what the registry kept) and waits for
        ' the settings read it starts with.
        Friend Function Ac(Optional ByVal kayitli As Boolean = False) As AnaSayfa1
            Dim n As Integer = Sayi(KurulumAlindi)
            F = AnaSayfaAc(If(kayitli, Nothing, Hat))
            Bekle(Function() Sayi(KurulumAlindi) > n)
            Return F
        End Function

        Friend Sub Bekle(ByVal kosul As Func(Of Boolean), Optional ByVal saniye As Integer = 30)
            Assert.True(Kaydedici.Beklet(kosul, saniye), Hat.Kayit() & String.Join(vbLf, Mesaj.Metinler))
        End Sub

        Friend Function Sayi(ByVal metin As String) As Integer
            Return Mesaj.Metinler.FindAll(Function(m) m = metin).Count
        End Function

        ' Clicks a button and waits for the message box the job ends with.
        Friend Sub Tikla(ByVal buton As Button, ByVal metin As String)
            Dim n As Integer = Sayi(metin)
            buton.PerformClick()
            Bekle(Function() Sayi(metin) > n)
        End Sub

        ' "Bilgi Oku": waits until the fields are open for editing.
        Friend Sub BilgiOku()
            F.BilgiOku.PerformClick()
            Bekle(Function() Not F.Bolge.ReadOnly)
        End Sub

        ' Loads the settings as shown (Esel under the upper alarm) with this password.
        Friend Sub Yukle(ByVal sifre As String, ByVal metin As String)
            BilgiOku()
            F.Esel.Text = "200"
            Yaz(F.Sifre, sifre)
            Tikla(F.Yukle, metin)
        End Sub

        ' Downloads the memory ("Veri Oku") and returns the report's lines.
        Friend Function Indir() As String()
            F.VeriOku.PerformClick()
            Bekle(Function() F.TxtDosyaAdi.Visible, 45)
            Return IO.File.ReadAllLines(F.TxtDosyaAdi.Text)
        End Function

        Friend Sub Dispose() Implements IDisposable.Dispose
            If F IsNot Nothing AndAlso Not F.IsDisposed Then F.Close()
            Mesaj.Dispose()
            Hat.Dispose()
        End Sub
    End Class

    ' Raises a control's event as the mouse or the keyboard does (OnClick, OnKeyPress).
    Private Shared Sub Olay(ByVal kontrol As Control, ByVal yontem As String, ByVal e As EventArgs)
        GetType(Control).GetMethod(yontem, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(kontrol, {e})
    End Sub

    ' A key through the box's KeyPress; says whether it got through.
    Private Shared Function Tus(ByVal kutu As Control, ByVal c As Char) As Boolean
        Dim e As New KeyPressEventArgs(c)
        Olay(kutu, "OnKeyPress", e)
        Return Not e.Handled
    End Function

    Private Shared Sub Yaz(ByVal kutu As TextBox, ByVal metin As String)
        kutu.Text = ""
        For Each c As Char In metin
            If Tus(kutu, c) Then kutu.Text &= c
        Next
    End Sub

    Private Shared Function Zaman(ByVal saatOnce As Integer) As String
        Return Now.AddHours(-saatOnce).ToString("yyyy-MM-ddTHH:00", Globalization.CultureInfo.InvariantCulture)
    End Function

    ' The report's finished days: each one's levels and the values of its Max and Min lines.
    Private Shared Function RaporGunleri(ByVal rapor As String()) As List(Of Tuple(Of List(Of Double), Double, Double))
        Dim gunler As New List(Of Tuple(Of List(Of Double), Double, Double))
        Dim seviye As New List(Of Double), enBuyuk As Double
        For Each s As String In rapor.Skip(Array.IndexOf(rapor, "  TARIH     SAAT     SEVİYE(m)") + 1)
            Dim deger As Double = Val(s.Substring(s.LastIndexOf(" ") + 1))
            If s.StartsWith("Max ") Then
                enBuyuk = deger
            ElseIf s.StartsWith("Min ") Then
                gunler.Add(Tuple.Create(seviye, enBuyuk, deger))
                seviye = New List(Of Double)
            ElseIf s.Trim() <> "" Then
                seviye.Add(deger)
            End If
        Next
        Return gunler
    End Function

    <Fact>
    Public Sub Acilis_SecilenPortKalirVeAyarlariOkur()
        Using o As New Oturum()
            ' A first run: no port kept, nothing opened until one is chosen in the list.
            Registry.CurrentUser.DeleteValue("PortNo", False)
            o.F = AnaSayfaAc(Nothing)
            Dim f As AnaSayfa1 = o.F
            f.PortNo.SelectedItem = o.Hat.Port
            Assert.Equal(o.Hat.Port, Registry.CurrentUser.GetValue("PortNo"))
            o.Tikla(f.LimnigrafOku, KurulumAlindi)
            Assert.Equal({"5", "12", "2301"}, {f.Bolge.Text, f.Havza.Text, f.Istasyom.Text})
            f.Close()
            ' Started again: the kept port is opened with the wake-up request and read at once.
            f = o.Ac(True)
            Assert.Equal(o.Hat.Port, f.PortNo.Text)
            Assert.Equal(2, Split(o.Hat.Kayit(), "<- 'A'").Length - 1)
            Assert.Equal("2301", f.Istasyom.Text)
        End Using
    End Sub

    <Fact>
    Public Sub BilgiOku_SifreIleYukler_GeriOkumaYeniAyarlariGosterir()
        ' Installed now: an empty memory, nothing to download before editing.
        Using o As New Oturum("--kurulum", Zaman(0))
            Dim f As AnaSayfa1 = o.Ac()
            Assert.True(f.Bolge.ReadOnly)
            o.BilgiOku()
            Assert.False(f.Yukle.Enabled)
            Yaz(f.Sifre, "1923")
            Assert.True(f.Yukle.Enabled)
            ' An empty OrtUrt is marked and nothing is sent.
            f.OrtUrt.Text = ""
            f.Yukle.PerformClick()
            Assert.NotEqual("", f.HataMesaj.GetError(f.OrtUrt))
            Assert.DoesNotContain("<- '1'", o.Hat.Kayit())
            ' Upper and fast alarm only (B4), a new region, station and period.
            f.Bolge.Text = "7" : f.Istasyom.Text = "1234" : f.OrtUrt.Text = "2" : f.Aralik.Text = "30"
            f.Esel.Text = "200" : f.UstAlarm.Text = "300" : f.HizAlarm.Text = "40"
            f.AltAlarmCheck.Checked = False : f.HizliAlarmCheck.Checked = True
            o.Tikla(f.Yukle, KurulumYapildi)
            f.Close()
            f = o.Ac()
            Assert.Equal({"7", "1234", "2", "30", "200", "300", "40"}, {f.Bolge.Text, f.Istasyom.Text, f.OrtUrt.Text, f.Aralik.Text, f.Esel.Text, f.UstAlarm.Text, f.HizAlarm.Text})
            Assert.Equal({True, False, True}, {f.UstAlarmcheck.Checked, f.AltAlarmCheck.Checked, f.HizliAlarmCheck.Checked})
            ' A period of 4 x 120 minutes divides the day, but its wait to the next slot does not fit
            ' a byte: the load fails, and the next read (past the stand-in's 5 s frame wait) is a read.
            o.BilgiOku()
            f.OrtUrt.Text = "4" : f.Aralik.Text = "120"
            Yaz(f.Sifre, "1923")
            o.Tikla(f.Yukle, "#HATA08#  Limnigrafa Bilgi Yüklenemedi")
            Kaydedici.Beklet(Function() False, 6)
            o.Tikla(f.LimnigrafOku, KurulumAlindi)
        End Using
    End Sub

    <Fact>
    Public Sub SifreButon_SifreyiDegistirir_EskiSifreTutmaz()
        Using o As New Oturum("--kurulum", Zaman(0))
            Dim f As AnaSayfa1 = o.Ac()
            f.SifreButon.PerformClick()
            Assert.True(f.YeniSif.Visible)
            Yaz(f.ResSifre, "1923")
            Yaz(f.YeniSif, "2024")
            o.Tikla(f.SifreButon, "Limnigraf Cihazı Şifresi Yenisi ile Değişmiştir.")
            ' 2024 = 0x7E8, low byte first.
            Assert.Contains("<- 44 07 E8 07", o.Hat.Kayit())
            o.Yukle("1923", "Şifre Yanlış Şifreyi Kontrol Etdikten Sonra Tekrar Yükleyin.")
            o.Yukle("2024", KurulumYapildi)
        End Using
    End Sub

    <Fact>
    Public Sub VeriOku_HamDosyaVeHafizaylaUyanRaporYazar()
        Using o As New Oturum()
            Dim f As AnaSayfa1 = o.Ac()
            Dim bayt As Integer = CInt(Val(f.HDeger.Text))
            Dim acilan As String = o.Hat.Gunluk & ".acilan"
            Environment.SetEnvironmentVariable("LIMNIGRAF_ACILAN", acilan)
            Dim rapor As String() = o.Indir()
            ' A working recorder's header, "ID" + its "IS" frame, read by VeriSetup: not shown as reset.
            Assert.Contains("-> 49 44 49 53 ", o.Hat.Kayit())
            Assert.NotEqual("Reset Edilmiş", f.AnlikSev.Text)
            Assert.True(f.ResButon.Enabled)
            ' The raw file: VeriSetup's head ("VER4" and 174 fields), then the memory, 3 digits a byte.
            Assert.Matches("^C:\\Limdat\\01202301\d{3}\.\d\dM$", f.HamDosyaAdi.Text)
            Dim ham As String = IO.File.ReadAllText(f.HamDosyaAdi.Text)
            Assert.StartsWith("VER4", ham)
            Assert.Equal(4 + 3 * 174 + 3 * bayt, ham.Length)
            Dim bellek As String = Right(ham, 3 * bayt)
            Dim kayit As Func(Of Integer, Double) = Function(k) (Val(Mid(bellek, 3 * k + 1, 3)) * 256 + Val(Mid(bellek, 3 * k + 4, 3))) / 100
            ' The report: a record every hour from the memory's first to its last; each finished
            ' day's Max and Min (the recorder's own) are its highest and lowest reading.
            Assert.Matches("^C:\\Limdat\\012-02301-\d{6}\.txt$", f.TxtDosyaAdi.Text)
            Dim gunler = RaporGunleri(rapor)
            Assert.True(gunler.Count >= 2)
            For Each g In gunler
                Assert.Equal(g.Item1.Max(), g.Item2)
                Assert.Equal(g.Item1.Min(), g.Item3)
            Next
            Dim seviyeler As String() = rapor.Where(Function(s) s Like "##.##.####  ##:##*").ToArray()
            Assert.Equal((bayt - 8 * gunler.Count) \ 2, seviyeler.Length)
            Assert.Equal({kayit(0), kayit(bayt - 2)}, {Val(Mid(seviyeler.First(), 19)), Val(Mid(seviyeler.Last(), 19))})
            Dim son As String = Mid(f.SonTarih.Text, 1, 6) & "20" & Mid(f.SonTarih.Text, 7)
            Assert.StartsWith(son.Replace("/", ".").Replace("  24:", "  00:"), seviyeler.Last())
            o.Bekle(Function() IO.File.Exists(acilan) AndAlso IO.File.ReadAllText(acilan).Contains(f.TxtDosyaAdi.Text))
        End Using
    End Sub

    <Fact>
    Public Sub AktarDurdur_IndirmeyiKeser()
        Using o As New Oturum("--blok", "16")
            Dim f As AnaSayfa1 = o.Ac()
            f.VeriOku.PerformClick()
            o.Bekle(Function() f.Blok.Text = "3. Blok")
            f.AktarDurdur.PerformClick()
            Assert.True(f.VeriOku.Enabled)
            ' No more blocks are taken and nothing is written.
            Kaydedici.Beklet(Function() False, 3)
            Assert.Equal("3. Blok", f.Blok.Text)
            Assert.False(f.TxtDosyaAdi.Visible)
            ' The line is free: the next read breaks the recorder's transfer off and is answered.
            o.Tikla(f.LimnigrafOku, KurulumAlindi)
            Assert.Contains("download broken off", o.Hat.Kayit())
        End Using
    End Sub

    <Fact>
    Public Sub ResButon_IndirilmisHafizayiSiler()
        Using o As New Oturum("--kurulum", Zaman(3))
            Dim f As AnaSayfa1 = o.Ac()
            Assert.NotEqual("0 Byte", f.HDeger.Text)
            ' Not downloaded yet: refused.
            o.Tikla(f.ResButon, "Limnigrafdan Bilgi Aktarımı Yapınız")
            o.Indir()
            f.ResButon.PerformClick()
            o.Bekle(Function() f.ResSifre.Visible)
            Yaz(f.ResSifre, "1923")
            o.Tikla(f.ResButon, "Limnigraf Cihazı Resetlenmiştir.")
            ' Read again: the recorder answers as a reset one ("Is").
            o.Tikla(f.LimnigrafOku, KurulumAlindi)
            Assert.Equal({"0 Byte", "Reset Edilmiş", "False"}, {f.HDeger.Text, f.AnlikSev.Text, CStr(f.ResButon.Enabled)})
        End Using
    End Sub

    <Fact>
    Public Sub AlarmReset_YanipSonenAlarmiSiler()
        Using o As New Oturum("--alarm", "H")
            Dim f As AnaSayfa1 = o.Ac()
            Assert.Equal("Taşkın Alarm", f.AlarmText.Text)
            Dim gorunur As Boolean = f.AlarmText.Visible
            o.Bekle(Function() f.AlarmText.Visible <> gorunur)
            o.Bekle(Function() f.AlarmText.Visible = gorunur)
            o.Tikla(f.AlarmReset, "Alarm Resetlendi")
            Assert.Contains("<- 52 48 ", o.Hat.Kayit())
            Assert.Equal({"", "False", "False"}, {f.AlarmText.Text, CStr(f.FlashZaman.Enabled), CStr(f.AlarmReset.Enabled)})
            ' Read again: the recorder no longer reports it.
            o.Tikla(f.LimnigrafOku, KurulumAlindi)
            Assert.Equal("", f.AlarmText.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ResetCerceveleri_Ring5VeEksiEseliOkur()
        ' Ring5 (yy mm dd, weekday, hh mi) at ResetSetupOku's 56; RResetSetupOku reads every
        ' index + 3, ResetVeriSetup + 2. With the negative-level option on, the instant level of a
        ' reset recorder is its Esel, signed: 0xFFF6 is -10.
        Using mesaj As New Mesajlar(), f As New AnaSayfa1()
            GetType(AnaSayfa1).GetField("eksicek", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(f, True)
            For Each d As KeyValuePair(Of Integer, Action) In New Dictionary(Of Integer, Action) From {{0, AddressOf f.ResetSetupOku}, {3, AddressOf f.RResetSetupOku}, {2, AddressOf f.ResetVeriSetup}}
                For k As Integer = 0 To 200
                    f.DecVeri(k) = "0" : f.HexVeri(k) = "0"
                Next
                Dim ring As Integer() = {&H26, &H5, &H21, 3, &H14, &H30}
                For k As Integer = 0 To 5
                    f.DecVeri(56 + d.Key + k) = CStr(ring(k)) : f.HexVeri(56 + d.Key + k) = Hex(ring(k))
                Next
                f.HexVeri(20 + d.Key) = "F6" : f.HexVeri(21 + d.Key) = "FF"
                d.Value.Invoke()
                Assert.Equal("21/05/26  14:30", f.Ring5.Text)
                Assert.Equal("-10", f.AnlikSev.Text)
            Next
            Assert.Empty(mesaj.Metinler)
        End Using
    End Sub

    <Fact>
    Public Sub EksiSeviye_KalirVeRaporEksiSeviyeleriYazar()
        ' A recorder below its gauge zero: every reading negative.
        Using o As New Oturum("--fark", "-300")
            Dim f As AnaSayfa1 = o.Ac()
            Olay(f.EksiSeviye, "OnClick", EventArgs.Empty)
            Assert.True(CBool(Registry.CurrentUser.GetValue("EksiCheck")))
            ' "Çıkış" closes the window and its line; started again, the option is still on.
            f.Cikis.PerformClick()
            Assert.True(f.IsDisposed)
            f = o.Ac(True)
            Assert.True(f.EksiSeviye.Checked)
            ' Levels with "-"; the Max and Min lines give the size of the day's highest and lowest.
            For Each g In RaporGunleri(o.Indir())
                Assert.True(g.Item1.Max() < 0)
                Assert.Equal(-g.Item1.Max(), g.Item2)
                Assert.Equal(-g.Item1.Min(), g.Item3)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub RakamAlanlari_YalnizRakamVeSilmeyiAlir()
        Using f As New AnaSayfa1()
            For Each kutu As TextBox In {f.Bolge, f.Havza, f.Istasyom, f.OrtUrt, f.Aralik, f.Esel, f.UstAlarm, f.AltAlarm, f.HizAlarm, f.Bolen, f.Sifre, f.ResSifre, f.YeniSif}
                Assert.Equal(kutu.Name & " True True False False", String.Join(" ", kutu.Name, Tus(kutu, "7"c), Tus(kutu, ChrW(8)), Tus(kutu, "a"c), Tus(kutu, "."c)))
            Next
        End Using
    End Sub

End Class
