Imports System.Reflection
Imports System.Linq
Imports System.Drawing
Imports System.Drawing.Printing

''' <summary>
''' ADSLModem ("GPRS Modem"): the station list, the online cycle and the work on one station by
''' hand against the recorder stand-in as a TCP station on 127.0.0.1:80 (ADSLModem's port), the
''' list's print preview, and the readers of reset frames and the station file writer.
''' </summary>
Public Class ADSLModemTestleri

    Private Const Her As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic
    ' The stand-in's install time: two days ago, on the hour, so its first record is at 07:00.
    Private Shared ReadOnly Kurulum As Date = Today.AddDays(-2).AddHours(6)

    ' The stand-in as a station on ADSLModem's port, with its flood alarm up.
    Private Shared Function Istasyon(ParamArray secenek() As String) As Kaydedici
        Return New Kaydedici("tcp", {"--port", "80", "--alarm", "H", "--kurulum", Kurulum.ToString("yyyy-MM-ddTHH:mm")}.Concat(secenek).ToArray())
    End Function

    Private Shared Function Liste(ByVal f As ADSLModem) As DataGridView
        Return CType(f.Controls.Find("Liste", True)(0), DataGridView)
    End Function

    ' ADSLModem with no saved list, and stations typed into its grid as a user does: a name, the
    ' IP 127.0.0.1, "Seç" ticked and one minute to the next call.
    Private Shared Function ModemAc(ParamArray adlar() As String) As ADSLModem
        IO.File.Delete("C:/Rendadex Data/Lim GPRS Liste.txt")
        Dim f As New ADSLModem()
        f.Show()
        For Each ad As String In adlar
            Dim r As DataGridViewRow = Liste(f).Rows(Liste(f).Rows.Add())
            r.Cells("C2").Value = ad : r.Cells("C10").Value = "127.0.0.1" : r.Cells("C17").Value = True : r.Cells("C22").Value = "1"
        Next
        Return f
    End Function

    ' A click on a row's cell content.
    Private Shared Sub Sec(ByVal f As ADSLModem, ByVal satir As Integer)
        GetType(DataGridView).GetMethod("OnCellContentClick", Her).Invoke(Liste(f), New Object() {New DataGridViewCellEventArgs(1, satir)})
    End Sub

    ' Closes the form as its close box does. FormClosed ends in Application.Exit, whose quit message
    ' would end the next modal loop (a message box) at once: one DoEvents takes it here.
    Private Shared Sub Kapat(ByVal f As Form)
        f.Close()
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub IstasyonListesi_KaydedilirVeYuklenir()
        Dim f As ADSLModem = ModemAc("Birinci", "Ikinci", "Ucuncu", "Dorduncu")
        ' Minutes kept with "Zaman Kaydet" move with their station when a row above is deleted.
        Sec(f, 3)
        Liste(f).Rows(3).Cells("C22").Value = "9"
        f.IstasyonEkle.PerformClick()
        ' The picked row is deleted and the rest numbered anew.
        Sec(f, 1)
        f.Kaydet.PerformClick()
        ' "Zaman Kaydet" keeps the picked row's minutes, which the list is saved with.
        Sec(f, 1)
        Liste(f).Rows(1).Cells("C22").Value = "7"
        f.IstasyonEkle.PerformClick()
        f.KlasorAdi.Text = "C:\GPRS Liste"
        f.DataCheck.Checked = True
        Kapat(f)

        Dim g As New ADSLModem()
        g.Show()
        Dim r As DataGridViewRow = Liste(g).Rows(1)
        Assert.Equal({"Birinci", "Ucuncu", "Dorduncu"}, Liste(g).Rows.Cast(Of DataGridViewRow).Where(Function(s) Not s.IsNewRow).Select(Function(s) CStr(s.Cells("C2").Value)))
        Assert.Equal({"2", "127.0.0.1", "True", "7"}, {CStr(r.Cells("C1").Value), CStr(r.Cells("C10").Value), CStr(r.Cells("C17").Value), CStr(r.Cells("C22").Value)})
        Assert.Equal("9", CStr(Liste(g).Rows(2).Cells("C22").Value))
        Assert.Equal("C:\GPRS Liste", g.KlasorAdi.Text)
        Assert.True(g.DataCheck.Checked)
        Kapat(g)
    End Sub

    <Fact>
    Public Sub Online_SeciliIstasyonuOkurVeDosyasiniYazar()
        Const Klasor As String = "C:\GPRS Online"
        Dim dosya As String = Klasor & "\012-02301-" & Kurulum.ToString("yyMMdd") & ".txt"
        IO.File.Delete(dosya)
        ' The station's clock at ten past noon the day after its install, and an hour on for the
        ' later polls: the readings looked for don't hang on the hour the test runs at.
        Dim saat As Date = Kurulum.AddHours(30).AddMinutes(10)
        Using hat As Kaydedici = Istasyon("--saat", saat.ToString("yyyy-MM-ddTHH:mm")), mesaj As New Mesajlar()
            Dim f As ADSLModem = ModemAc("Deneme")
            ' "Zaman Kaydet" keeps the row's minute for the later polls.
            Sec(f, 0)
            f.IstasyonEkle.PerformClick()
            f.KlasorAdi.Text = Klasor
            f.DataCheck.Checked = True
            f.Online.PerformClick()
            ' The cycle looks at the list every 60 ticks of Zaman (1 s), when the minute runs out.
            Assert.True(Kaydedici.Beklet(Function() hat.Kayit().Contains("connection closed"), 150), hat.Kayit())
            Dim r As DataGridViewRow = Liste(f).Rows(0)
            Assert.Equal({"Veri Aktarildi", "Yuksek"}, {r.Cells("C16").Value, r.Cells("C23").Value})
            Assert.Matches("^\d\d/\d\d \(\d\d:\d\d\)$", CStr(r.Cells("C14").Value))
            Assert.Contains(Kurulum.ToString("dd.MM.yyyy") & "  07:00     ", IO.File.ReadAllText(dosya))
            Assert.Empty(mesaj.Metinler)
            ' An hour on: the next poll adds the newer reading to the file, and the one after, with
            ' nothing newer, leaves it as it is.
            Dim yeni As String = saat.AddHours(1).ToString("dd.MM.yyyy  HH:00     ")
            Assert.DoesNotContain(yeni, IO.File.ReadAllText(dosya))
            hat.Dispose()
            Using hat2 As Kaydedici = Istasyon("--saat", saat.AddHours(1).ToString("yyyy-MM-ddTHH:mm"))
                Assert.True(Kaydedici.Beklet(Function() hat2.Kayit().Contains("connection closed"), 90), hat2.Kayit())
                Dim metin As String = IO.File.ReadAllText(dosya)
                Assert.Contains(yeni, metin)
                Assert.True(Kaydedici.Beklet(Function() Split(hat2.Kayit(), "connection closed").Length = 3, 90), hat2.Kayit())
                Assert.Equal({"Veri Aktarildi", metin}, {r.Cells("C16").Value, IO.File.ReadAllText(dosya)})
            End Using
            f.OnlineIptal.PerformClick()
            Kapat(f)
        End Using
    End Sub

    <Fact>
    Public Sub ElIle_BaglanirOkurAlarmiSifirlarVeVeriIndirir()
        Dim rapor As String = "C:\Limdat\012-02301-" & Kurulum.ToString("yyMMdd") & ".txt"
        Using hat As Kaydedici = Istasyon(), mesaj As New Mesajlar()
            Dim f As ADSLModem = ModemAc("Deneme")
            Dim r As DataGridViewRow = Liste(f).Rows(0)
            f.VeriKaydet.PerformClick()
            Assert.True(Kaydedici.Beklet(Function() mesaj.Metinler.Contains("Limnigrafdan Kurulum Değeri Alındı")), hat.Kayit())
            Assert.Equal({"5", "12", "2301", "1000", "Yuksek"}, {f.Bolge.Text, f.Havza.Text, f.Istasyom.Text, f.Esel.Text, r.Cells("C23").Value})
            f.İstasyonList.SelectedTab = f.TabPage3
            ' The flood alarm is cleared on the recorder: read again, the row shows none.
            f.AlarmReset1.PerformClick()
            Assert.True(Kaydedici.Beklet(Function() mesaj.Metinler.Contains("Alarm Resetlendi")), hat.Kayit())
            f.LimnigrafOku.PerformClick()
            Assert.True(Kaydedici.Beklet(Function() "Yok".Equals(r.Cells("C23").Value)), hat.Kayit())
            f.VeriOku.PerformClick()
            ' Done when "Aktarmayı Durdur" hides again, after the files are written.
            Assert.True(Kaydedici.Beklet(Function() f.TxtDosyaAdi.Text = rapor AndAlso Not f.AktarDurdur.Visible, 30), hat.Kayit())
            Assert.Contains(Kurulum.ToString("dd.MM.yyyy") & "  07:00     ", IO.File.ReadAllText(rapor))
            Assert.StartsWith("VER4", IO.File.ReadAllText(f.HamDosyaAdi.Text))
            ' "Bilgi Yükle" keeps the alarms read (upper and lower) and "Yükle" (Esel under the upper
            ' alarm) loads them: read back with the boxes cleared, they are the recorder's again.
            f.BilgiOku.PerformClick()
            Assert.True(Kaydedici.Beklet(Function() f.Yukle.Visible), hat.Kayit())
            Kaydedici.Beklet(Function() False, 1)
            Assert.Equal({True, True, False}, {f.UstAlarmcheck.Checked, f.AltAlarmCheck.Checked, f.HizliAlarmCheck.Checked})
            GetType(Control).GetMethod("OnKeyPress", Her).Invoke(f.Sifre, {New KeyPressEventArgs("1"c)})
            f.Sifre.Text = "1923" : f.Esel.Text = "200"
            f.Yukle.PerformClick()
            Assert.True(Kaydedici.Beklet(Function() mesaj.Metinler.Contains("Kurulum Başarıyla Yapılmıştır.")), hat.Kayit())
            f.UstAlarmcheck.Checked = False : f.AltAlarmCheck.Checked = False
            Dim n As Integer = mesaj.Metinler.Count
            f.LimnigrafOku.PerformClick()
            Assert.True(Kaydedici.Beklet(Function() mesaj.Metinler.Skip(n).Contains("Limnigrafdan Kurulum Değeri Alındı")), hat.Kayit())
            Assert.Equal({True, True, False}, {f.UstAlarmcheck.Checked, f.AltAlarmCheck.Checked, f.HizliAlarmCheck.Checked})
            ' A period of 4 x 120 minutes: its wait to the next slot does not fit a byte, so the load fails.
            f.BilgiOku.PerformClick()
            Assert.True(Kaydedici.Beklet(Function() f.Yukle.Visible), hat.Kayit())
            GetType(Control).GetMethod("OnKeyPress", Her).Invoke(f.Sifre, {New KeyPressEventArgs("1"c)})
            f.Sifre.Text = "1923" : f.OrtUrt.Text = "4" : f.Aralik.Text = "120"
            f.Yukle.PerformClick()
            Assert.True(Kaydedici.Beklet(Function() mesaj.Metinler.Contains("#HATA08#  Limnigrafa Bilgi Yüklenemedi")), hat.Kayit())
            f.BaglantiSon.PerformClick()
            Assert.Equal("Bağlantı Kesildi", r.Cells("C16").Value)
            Kapat(f)
        End Using
    End Sub

    <Fact>
    Public Sub YanlisSifre_BaglantiAcikKalir()
        Using hat As Kaydedici = Istasyon(), mesaj As New Mesajlar()
            Dim f As ADSLModem = ModemAc("Deneme")
            f.VeriKaydet.PerformClick()
            Assert.True(Kaydedici.Beklet(Function() mesaj.Metinler.Contains("Limnigrafdan Kurulum Değeri Alındı")), hat.Kayit())
            f.İstasyonList.SelectedTab = f.TabPage3
            f.BilgiOku.PerformClick()
            Assert.True(Kaydedici.Beklet(Function() f.Yukle.Visible), hat.Kayit())
            GetType(Control).GetMethod("OnKeyPress", Her).Invoke(f.Sifre, {New KeyPressEventArgs("1"c)})
            f.Sifre.Text = "1111" : f.Esel.Text = "200"
            f.Yukle.PerformClick()
            Assert.True(Kaydedici.Beklet(Function() mesaj.Metinler.Contains("Şifre Yanlış Şifreyi Kontrol Etdikten Sonra Tekrar Yükleyin.")), hat.Kayit())
            ' Past ZamanAsimi's 20 s the line is still open: the next read is answered.
            Kaydedici.Beklet(Function() False, 25)
            Dim n As Integer = mesaj.Metinler.Count
            f.LimnigrafOku.PerformClick()
            Assert.True(Kaydedici.Beklet(Function() mesaj.Metinler.Skip(n).Contains("Limnigrafdan Kurulum Değeri Alındı")), hat.Kayit())
            f.BaglantiSon.PerformClick()
            Kapat(f)
        End Using
    End Sub

    <Fact>
    Public Sub AktarDurdur_IndirmeyiKeser()
        Using hat As Kaydedici = Istasyon("--blok", "1"), mesaj As New Mesajlar()
            Dim f As ADSLModem = ModemAc("Deneme")
            f.VeriKaydet.PerformClick()
            Assert.True(Kaydedici.Beklet(Function() mesaj.Metinler.Contains("Limnigrafdan Kurulum Değeri Alındı")), hat.Kayit())
            f.İstasyonList.SelectedTab = f.TabPage3
            f.VeriOku.PerformClick()
            Assert.True(Kaydedici.Beklet(Function() f.Blok.Text = "3. Blok"), hat.Kayit())
            f.AktarDurdur.PerformClick()
            ' No more blocks are taken and nothing is written; the next read is answered.
            Kaydedici.Beklet(Function() False, 1)
            Dim blok As String = f.Blok.Text
            Kaydedici.Beklet(Function() False, 3)
            Assert.Equal(blok, f.Blok.Text)
            Assert.False(f.TxtDosyaAdi.Visible)
            f.LimnigrafOku.PerformClick()
            Assert.True(Kaydedici.Beklet(Function() mesaj.Metinler.Skip(1).Contains("Limnigrafdan Kurulum Değeri Alındı")), hat.Kayit())
            f.BaglantiSon.PerformClick()
            Kapat(f)
        End Using
    End Sub

    <Fact>
    Public Sub IstasyonListesi_OnizlemeIkiSayfa()
        Dim f As ADSLModem = ModemAc(Enumerable.Range(1, 40).Select(Function(k) "Istasyon " & k).ToArray())
        ' The print dialog is answered OK, the preview closed once it shows.
        Dim zaman As New Timer With {.Interval = 300}
        AddHandler zaman.Tick, Sub()
                                   For Each d As Form In Application.OpenForms.Cast(Of Form).Where(Function(p) p.Visible AndAlso p IsNot f).ToList()
                                       If TypeOf d Is PrintPreviewDialog Then d.Close() Else d.DialogResult = DialogResult.OK
                                   Next
                               End Sub
        zaman.Start()
        f.btnPrintPreview.PerformClick()
        zaman.Stop()
        ' Its pages, drawn as the preview draws them on a landscape page with the 40 margins. Mono's
        ' preview draws only for an installed printer.
        Dim belge As PrintDocument = f.PrintPreviewDialog1.Document
        Dim sayfa As Integer = 0
        Dim olay As PrintPageEventArgs
        GetType(PrintDocument).GetMethod("OnBeginPrint", Her).Invoke(belge, {New PrintEventArgs()})
        Do
            olay = New PrintPageEventArgs(Graphics.FromImage(New Bitmap(1100, 850)), New Rectangle(40, 40, 1020, 770), New Rectangle(0, 0, 1100, 850), Nothing)
            GetType(PrintDocument).GetMethod("OnPrintPage", Her).Invoke(belge, {olay})
            sayfa += 1
        Loop While olay.HasMorePages
        Assert.Equal(2, sayfa)
        Kapat(f)
    End Sub

    ' Each reader at its own offset from SetupOku's layout: alarm code F4 turns all three alarms on,
    ' Ring5 (yy mm dd, day of week, hh mi) and the download headers' wait are read from their bytes,
    ' with the negative-level option on the instant level is Esel, signed (0xFFF6 is -10), and
    ' type 33 is a pressure recorder.
    <Theory>
    <InlineData("ResetSetupOku", 0)>
    <InlineData("RResetSetupOku", 3)>
    <InlineData("ResetVeriSetup", 2)>
    <InlineData("RResetVeriSetup", 5)>
    Public Sub SifirlamaCerceveleri_AlarmRing5BeklemeVeEksiEseliOkur(ByVal ad As String, ByVal kayma As Integer)
        Dim c(172) As Byte
        c(7 + kayma) = 45
        c(20 + kayma) = &HF6 : c(21 + kayma) = &HFF
        c(165 + kayma) = 33
        c(25 + kayma) = &HF4
        Array.Copy(New Byte() {&H24, &H3, &H15, &H5, &H10, &H20}, 0, c, 56 + kayma, 6)
        Using f As New ADSLModem()
            GetType(ADSLModem).GetField("eksicek", Her).SetValue(f, True)
            CerceveTestleri.Coz(f, c, Sub() CallByName(f, ad, CallType.Method))
            Assert.Equal("-10", f.AnlikSev.Text)
            Assert.Equal({True, True, True}, {f.UstAlarmcheck.Checked, f.AltAlarmCheck.Checked, f.HizliAlarmCheck.Checked})
            Assert.Equal("15/03/24  10:20", f.Ring5.Text)
            If ad.EndsWith("VeriSetup") Then
                Assert.Equal("45", CStr(GetType(ADSLModem).GetField("BeklemeSuresi", Her).GetValue(f)))
                ' The download's report names a pressure recorder (type 33) as such.
                Assert.Equal("Basinc", CStr(GetType(ADSLModem).GetField("CihazType", Her).GetValue(f)))
            End If
        End Using
    End Sub

    ' The station file gives a day's MIN as it gives the readings and the MAX, five digits too.
    <Fact>
    Public Sub GPRSDosyaOl_GununMinimumunuYazar()
        Dim dosya As String = "C:\GPRS Min\007-00266-240314.txt"
        IO.File.Delete(dosya)
        Using f As New ADSLModem()
            f.KlasorAdi.Text = "C:\GPRS Min" : f.Havza.Text = "7" : f.Istasyom.Text = "266" : f.HafizaD.Text = "16 Byte"
            f.OrtUrt.Text = "4" : f.Aralik.Text = "15" : f.KurTar.Text = "14/03/24  22:00" : f.SonTarih.Text = "15/03/24  01:00"
            ' 23:00 101.00 m, 24:00 100.50 m, MAX 10100 at 23:00, MIN 10050 at 24:00, 01:00 102.00 m.
            Dim veri As String() = {"039", "116", "039", "066", "039", "116", "035", "000", "039", "066", "036", "000", "039", "216", "S"}
            veri.CopyTo(CType(GetType(ADSLModem).GetField("Dosyaveri", Her).GetValue(f), String()), 175)
            f.GPRSDosyaOl()
        End Using
        Dim satirlar As String() = IO.File.ReadAllLines(dosya)
        Assert.Contains("MAX 14.03.2024 23:00  101.00", satirlar)
        Assert.Contains("MIN 14.03.2024 24:00  100.50", satirlar)
    End Sub

End Class
