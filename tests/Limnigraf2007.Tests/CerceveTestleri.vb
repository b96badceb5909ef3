Imports System.Reflection
Imports System.Linq

''' <summary>
''' The download-header parsers (AnaSayfa1.VeriSetup / RResetVeriSetup, ADSLModem.VeriSetup) and the
''' ADSLModem report writer DosyaOl.
''' </summary>
Public Class CerceveTestleri

    Private Const Her As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic

    ' A field, or a control's Text (Checked, Value), of a form, as text.
    Private Shared Function Deger(ByVal form As Object, ByVal ad As String) As String
        Dim alan As FieldInfo = form.GetType().GetField(ad, Her)
        Dim v As Object = If(alan IsNot Nothing, alan.GetValue(form), form.GetType().GetProperty(ad, Her).GetValue(form))
        If TypeOf v Is CheckBox Then Return CStr(CType(v, CheckBox).Checked)
        If TypeOf v Is ProgressBar Then Return CStr(CType(v, ProgressBar).Value)
        If TypeOf v Is Control Then Return CType(v, Control).Text
        Return CStr(v)
    End Function

    Private Shared Sub Denetle(ByVal form As Object, ByVal beklenen As Dictionary(Of String, String))
        For Each b In beklenen
            Assert.Equal(b.Key & " = " & b.Value, b.Key & " = " & Deger(form, b.Key))
        Next
    End Sub

    ' Fills DecVeri/HexVeri from the received bytes as ReadTime_Tick (and ADSLModem.Receive) do,
    ' runs the parser and checks it showed no error box.
    Friend Shared Sub Coz(ByVal form As Object, ByVal cerceve As Byte(), ByVal ayristir As Action)
        Dim dec As String() = CType(form.GetType().GetField("DecVeri", Her).GetValue(form), String())
        Dim hex As String() = CType(form.GetType().GetField("HexVeri", Her).GetValue(form), String())
        For k As Integer = 0 To cerceve.Length - 1
            dec(k) = CDec(cerceve(k).ToString)
            hex(k) = cerceve(k).ToString("X")
        Next
        Using mesaj As New Mesajlar()
            ayristir()
            Assert.Empty(mesaj.Metinler)
        End Using
    End Sub

    Private Shared Sub Yaz(ByVal c As Byte(), ByVal o As Integer, ParamArray degerler() As Integer)
        For k As Integer = 0 To degerler.Length - 1
            c(o + k) = CByte(degerler(k))
        Next
    End Sub

    ' Two-byte value, low byte first.
    Private Shared Sub Yaz2(ByVal c As Byte(), ByVal o As Integer, ByVal deger As Integer)
        Yaz(c, o, deger And &HFF, deger >> 8)
    End Sub

    ' BCD date yy mm dd, one unused byte, hh mi; returns it as the parsers show it.
    Private Shared Function Tarih(ByVal c As Byte(), ByVal o As Integer, ByVal yy As Integer, ByVal mm As Integer, ByVal dd As Integer, ByVal hh As Integer, ByVal mi As Integer) As String
        Yaz(c, o, yy, mm, dd, 0, hh, mi)
        Return String.Format("{0:X2}/{1:X2}/{2:X2}  {3:X2}:{4:X2}", dd, mm, yy, hh, mi)
    End Function

    ' The settings part every frame shares (SetupOku's bytes 5-91), written at SetupOku's index + d.
    ' Low bytes below 16 (station 0x10A, months, hours) check the zero padding.
    Private Shared Sub Ayarlar(ByVal c As Byte(), ByVal d As Integer, ByVal b As Dictionary(Of String, String))
        Yaz2(c, 5 + d, 268) : b("HizAlarm") = "268"
        Yaz2(c, 7 + d, 5) : b("BeklemeSuresi") = "5"
        b("KurTar") = Tarih(c, 9 + d, &H24, &H3, &H15, &H8, &H30)
        b("KurTarih") = "15/03/24  08:30" : b("Kurulumyil") = "24" : b("GunSayisi") = "74"
        Yaz(c, 16 + d, 3, 7) : b("Bolge") = "3" : b("Havza") = "7" : b("HavzaAdi") = "007"
        Yaz2(c, 18 + d, &H10A) : b("Istasyom") = "266" : b("IstasyonAdi") = "00266"
        Yaz2(c, 20 + d, 515) : b("Esel") = "515"
        Yaz(c, 22 + d, 4, 15) : b("OrtUrt") = "4" : b("Aralik") = "15"
        Yaz(c, 25 + d, &HD4) : b("UstAlarmcheck") = "True" : b("AltAlarmCheck") = "True" : b("HizliAlarmCheck") = "False"
        Yaz2(c, 27 + d, 50) : b("AltAlarm") = "50"
        Yaz2(c, 29 + d, 400) : b("UstAlarm") = "400"
        Yaz(c, 31 + d, 2) : b("Bolen") = "2"
        For k As Integer = 1 To 5
            b("Ring" & k) = Tarih(c, 26 + d + 6 * k, &H24, k, &H10 + k, k, &H5 * k)
            b("VerTar" & k) = Tarih(c, 56 + d + 6 * k, &H24, &H2, k, &H10 + k, &H15)
        Next
        ' An FF day is an empty slot.
        c(46 + d) = &HFF : b("Ring3") = ""
        c(76 + d) = &HFF : b("VerTar3") = ""
    End Sub

    ' The last record, the memory count (0x400 in bank A3: 32768 + 1024), RS485 on and a pressure
    ' recorder's serial, at the offsets of the frame at hand.
    Private Shared Sub Durum(ByVal c As Byte(), ByVal sonKayit As Integer, ByVal hafiza As Integer, ByVal rs485 As Integer, ByVal seri As Integer, ByVal b As Dictionary(Of String, String))
        b("SonTarih") = Tarih(c, sonKayit, &H24, &H3, &H15, &H11, &H0)
        Yaz2(c, hafiza, &H400) : c(hafiza + 2) = &HA3 : b("HafizaDurum") = "33792"
        c(rs485) = &HB0 : b("RS485") = "Açık"
        Yaz2(c, seri, 519) : c(seri + 2) = 33 : b("SeriNoTipi") = "519   Basınc Sensörlü Limnigraf" : b("CihazType") = "Basinc"
    End Sub

    ' "ID" + an "IS" settings frame: SetupOku's layout + 2.
    Private Shared Function IdIsCercevesi(ByVal b As Dictionary(Of String, String)) As Byte()
        Dim c(172) As Byte
        Yaz(c, 0, &H49, &H44, &H49, &H53)
        Ayarlar(c, 2, b)
        Durum(c, 149, 155, 138, 170, b)
        b("Birim") = "mm"
        Yaz2(c, 139, 261) : b("AnlikSev") = "261"
        Yaz2(c, 141, 100) : Yaz(c, 143, &H5, &H7) : b("Minumum") = "100 07:05"
        Yaz2(c, 145, 300) : Yaz(c, 147, &H45, &H13) : b("Maksimum") = "300 13:45"
        ' Alarm status: flood. Battery 0x39, bit 7 clear: 2560 / (1024 - 0x139) = 3.60 V.
        Yaz(c, 158, &H80, &H39) : b("AlarmText") = "Taşkın Alarm" : b("AlarmTipi") = "Yuksek" : b("PilDurumu") = "360"
        b("LimTar") = Tarih(c, 163, &H24, &H3, &H20, &H9, &H41)
        Return c
    End Function

    <Fact>
    Public Sub AnaSayfa1_VeriSetup_IdIsBasliginiOkur()
        Dim b As New Dictionary(Of String, String)
        Using f As New AnaSayfa1()
            Coz(f, IdIsCercevesi(b), AddressOf f.VeriSetup)
            b("HDeger") = "33792 Byte" : b("Label34") = "Mükemmel" : b("SeriNumara") = "519"
            Denetle(f, b)
        End Using
    End Sub

    <Fact>
    Public Sub AnaSayfa1_RResetVeriSetup_IdItBasliginiOkur()
        Dim b As New Dictionary(Of String, String)
        ' "ID" + an "It" frame with A4 at byte 5: RResetSetupOku's layout + 2 (SetupOku's + 5 up
        ' to byte 91).
        Dim c(170) As Byte
        Yaz(c, 0, &H49, &H44, &H49, &H74, 0, &HA4)
        Ayarlar(c, 5, b)
        Durum(c, 97, 103, 141, 168, b)
        Using f As New AnaSayfa1()
            Coz(f, c, AddressOf f.RResetVeriSetup)
            b("HDeger") = "33792 Byte" : b("LimTar") = "  " : b("AnlikSev") = "Reset Edilmiş" : b("VeriReset") = "True"
            Denetle(f, b)
        End Using
    End Sub

    <Fact>
    Public Sub ADSLModem_VeriSetup_IdIsBasliginiOkur()
        Dim b As New Dictionary(Of String, String)
        Using f As New ADSLModem()
            Coz(f, IdIsCercevesi(b), AddressOf f.VeriSetup)
            b("HafizaD") = "33792 Byte" : b("PilDurum") = "Mükemmel"
            Denetle(f, b)
        End Using
    End Sub

    ' A settings read with no alarm set (code 14) clears the boxes an earlier device ticked.
    <Fact>
    Public Sub AnaSayfa1_SetupOku_AlarmsizCihazKutulariTemizler()
        Dim c As Byte() = IdIsCercevesi(New Dictionary(Of String, String)).Skip(2).ToArray()
        c(25) = &H14
        Using f As New AnaSayfa1()
            f.UstAlarmcheck.Checked = True : f.AltAlarmCheck.Checked = True : f.HizliAlarmCheck.Checked = True
            Coz(f, c, AddressOf f.SetupOku)
            Assert.Equal({False, False, False}, {f.UstAlarmcheck.Checked, f.AltAlarmCheck.Checked, f.HizliAlarmCheck.Checked})
        End Using
    End Sub

    ' The raw file's name carries the install day of the year: 12 December is day 346.
    <Theory>
    <InlineData(GetType(AnaSayfa1))>
    <InlineData(GetType(ADSLModem))>
    Public Sub Gunhesapla_AralikGununinSirasi(ByVal tip As Type)
        Using f As Form = CType(Activator.CreateInstance(tip), Form)
            tip.GetField("GunSayisi", Her).SetValue(f, "12/12/26")
            tip.GetMethod("gunhesapla", Her).Invoke(f, Nothing)
            Assert.Equal("346", CStr(tip.GetField("GunSayisi", Her).GetValue(f)))
        End Using
    End Sub

    <Fact>
    Public Sub ADSLModem_DosyaOl_HamVeRaporDosyasiniYazar()
        IO.Directory.CreateDirectory("C:\Limdat")
        Using f As New ADSLModem()
            Coz(f, IdIsCercevesi(New Dictionary(Of String, String)), AddressOf f.VeriSetup)
            ' The dump as the download leaves it: 3-digit entries, levels (high, low) from 175,
            ' then "S". Installed 08:30, waits 5 min, one record an hour: 09:00, 10:00, 11:00,
            ' and 11:00 is the last record.
            Dim dosya As String() = CType(GetType(ADSLModem).GetField("Dosyaveri", Her).GetValue(f), String())
            For k As Integer = 0 To 174
                dosya(k) = "000"
            Next
            Dim seviye As String() = {"001", "044", "000", "150", "000", "005", "S"}
            seviye.CopyTo(dosya, 175)
            GetType(ADSLModem).GetField("Verim", Her).SetValue(f, True)
            Dim ham As String = "C:\Limdat\00700266074.24M", rapor As String = "C:\Limdat\007-00266-240315.txt"
            IO.File.Delete(ham) : IO.File.Delete(rapor)

            f.GetType().GetMethod("DosyaOl", Her).Invoke(f, Nothing)

            Assert.Equal(String.Concat(Enumerable.Repeat("000", 175)) & "001044000150000005", IO.File.ReadAllText(ham))
            Dim satirlar As String() = IO.File.ReadAllLines(rapor)
            Assert.Contains("Kurulum Tarihi ve Saati.  15/03/2024  08:30", satirlar)
            Assert.Contains("Son Kayit Tarihi\Saati..  15/03/2024  11:00", satirlar)
            Assert.Equal({"15.03.2024  09:00     3.00", "15.03.2024  10:00     1.50", "15.03.2024  11:00     0.05"}, satirlar.Skip(Array.IndexOf(satirlar, "  TARIH     SAAT     SEVİYE(m)") + 1))
            Assert.Equal(rapor, f.TxtDosyaAdi.Text)
        End Using
    End Sub

End Class
