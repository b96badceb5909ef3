Imports System.Reflection
Imports Microsoft.Win32
Imports Limnigraf2007.My

''' <summary>
''' AnaSayfa1 in modem mode (Iletisim's "Line veya GSM Modem") against the recorder stand-in behind
''' its Hayes/GSM modem.
''' </summary>
Public Class ModemTestleri
    Implements IDisposable

    ''' <summary>
    ''' The GSM station list file that the modem form reads and rewrites; the list test writes it
    ''' before opening AnaSayfa1 and reads it back after the form is closed.
    ''' </summary>
    Private Const ListeDosyasi As String = "C:\Rendadex Data\Lim Liste.txt"

    ' AnaSayfa1 as "Line veya GSM Modem" opens it, on the modem port the registry keeps (none: a
    ' first run).
    Private Shared Function ModemAc(ByVal port As String) As AnaSayfa1
        ' With Nothing, PortNo is deleted (False: no error if it is absent), so the form finds no
        ' kept port, as on a first run; otherwise the given port is stored under PortNo.
        If port Is Nothing Then Registry.CurrentUser.DeleteValue("PortNo", False) Else Registry.CurrentUser.SetValue("PortNo", port)
        ' Turns off a negative-level option another test may have left on, such as the one
        ' EksiSeviye switches on.
        Registry.CurrentUser.SetValue("EksiCheck", "False")
        ' SecimYap on the shared Iletisim instance is set before the form is created, so AnaSayfa1
        ' starts in modem mode.
        MyProject.Forms.Iletisim.SecimYap = "Modem"
        Dim f As New AnaSayfa1()
        f.Show()
        Return f
    End Function

    ' The other tests open AnaSayfa1 on a direct line.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' xUnit makes a new instance for each test and disposes it afterwards, so every modem test
        ' ends with SecimYap back at Nothing.
        MyProject.Forms.Iletisim.SecimYap = Nothing
    End Sub

    <Fact>
    Public Sub ModemeBaglanma_AramaVeYanlisPinReddedilirDogruPinKabulEdilir()
        Using hat As New Kaydedici("modem", "--pin", "1234"), mesaj As New Mesajlar()
            Dim f As AnaSayfa1 = ModemAc(Nothing)
            f.ModemPort.Text = hat.Port
            f.ModemBag.PerformClick()
            Assert.True(Kaydedici.Beklet(Function() f.IstasyonBaglan.Enabled, 20), hat.Kayit())
            ' The SIM still wants its PIN, so the modem refuses to dial.
            f.TelNo.Text = "05321234567"
            f.IstasyonBaglan.PerformClick()
            ' Beklet pumps UI messages, so the Mesajlar timer can catch and close the box.
            Assert.True(Kaydedici.Beklet(Function() mesaj.Metinler.Contains("İstasyona Bağlanılamadı")), hat.Kayit())
            f.PinKod.Text = "9999"
            f.PinButon.PerformClick()
            Assert.True(Kaydedici.Beklet(Function() mesaj.Metinler.Contains("Pin Kodu Yanlış")), hat.Kayit())
            f.PinKod.Text = "1234"
            f.PinButon.PerformClick()
            Assert.True(Kaydedici.Beklet(Function() f.GsmDurum.Text = "Pin Kodu Kabul Edildi"), hat.Kayit())
            ' An accepted PIN is kept in the registry.
            Assert.Equal("1234", Registry.CurrentUser.GetValue("LimModemPinNo"))
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub GSMListe_SecilenSatirAlinirSilinenKaydedilmez()
        ' One leading line, then ten lines per station, with its telephone number the eighth of
        ' them.
        IO.File.WriteAllLines(ListeDosyasi, {"1", "1", "Kuyucak", "4711", "5", "12", "2301", "", "05321111111", "", "",
                                             "2", "Söke", "4712", "5", "12", "2302", "", "05322222222", "", ""})
        Using hat As New Kaydedici("modem"), mesaj As New Mesajlar()
            Dim f As AnaSayfa1 = ModemAc(hat.Port)
            Dim liste As DataGridView = CType(GetType(AnaSayfa1).GetProperty("GSMListe", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f), DataGridView)
            ' No row picked yet: nothing is deleted.
            f.listesil.PerformClick()
            Assert.Contains("Lütfen Silmek İstadiğiniz İstasyona Tıklayın", mesaj.Metinler)
            Assert.Equal(3, liste.RowCount)
            ' A click on the first row's telephone number.
            GetType(DataGridView).GetMethod("OnCellContentClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(liste, {New DataGridViewCellEventArgs(7, 0)})
            ' The clicked row's number and name fill TelNo and GSMistadi; column 7 is the
            ' telephone column.
            Assert.Equal("05321111111", f.TelNo.Text)
            Assert.Equal("Kuyucak", f.GSMistadi.Text)
            ' With a row picked, listesil now deletes it.
            f.listesil.PerformClick()
            f.Close()
        End Using
        Dim satirlar() As String = IO.File.ReadAllLines(ListeDosyasi)
        ' After Kuyucak is deleted, the leading line reads 0 and Söke follows, numbered 1.
        Assert.Equal("0|1|Söke", String.Join("|", satirlar, 0, 3))
        Assert.DoesNotContain("05321111111", satirlar)
    End Sub

    <Fact>
    Public Sub IstasyonArama_AyarlarHattanOkunurIletisimSonlanir()
        ' "--pin-yok" gives a SIM with no PIN, so dialling works without PinButon.
        Using hat As New Kaydedici("modem", "--pin-yok"), mesaj As New Mesajlar()
            Dim f As AnaSayfa1 = ModemAc(hat.Port)
            f.TelNo.Text = "05329876543"
            Assert.True(Kaydedici.Beklet(Function() f.IstasyonBaglan.Enabled, 20), hat.Kayit())
            f.IstasyonBaglan.PerformClick()
            Assert.True(Kaydedici.Beklet(Function() mesaj.Metinler.Contains("Limnigrafdan Kurulum Değeri Alındı")), hat.Kayit())
            Assert.Equal("2301", f.Istasyom.Text)
            Assert.Contains("<- ATD05329876543", hat.Kayit())
            ' While the call is idle its time counts down.
            Assert.True(Kaydedici.Beklet(Function() Val(f.ModemZaman.Text) < 119))
            f.TabMenu.SelectedTab = f.Modem
            f.IletisimSon.PerformClick()
            ' Ending the call makes the program send ATH to hang up.
            Assert.True(Kaydedici.Beklet(Function() hat.Kayit().Contains("<- ATH")), hat.Kayit())
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub GelenAlarmAramasi_AcilirAlarmGosterilirBostaKapanir()
        Dim alarm As String = "/tmp/limtest-" & Guid.NewGuid().ToString("N") & ".alarm"
        Using hat As New Kaydedici("modem", "--pin-yok", "--alarm-dosyasi", alarm), mesaj As New Mesajlar()
            Dim f As AnaSayfa1 = ModemAc(hat.Port)
            Assert.True(Kaydedici.Beklet(Function() f.GsmDurum.Text <> ""), hat.Kayit())
            IO.File.WriteAllText(alarm, "H")
            Assert.True(Kaydedici.Beklet(Function() f.AlarmText.Text = "Taşkın Alarm", 20), hat.Kayit())
            ' The program answered the incoming call with ATA.
            Assert.Contains("<- ATA", hat.Kayit())
            ' The last seconds of the idle call's 120: it hangs up by itself.
            f.ModemZaman.Text = 2
            Assert.True(Kaydedici.Beklet(Function() hat.Kayit().Contains("<- ATH")), hat.Kayit())
            f.Close()
        End Using
    End Sub

End Class
