Imports Microsoft.Win32
Imports Limnigraf2007.My

''' <summary>
''' AnaSayfa1 on a direct line (RS232/USB, Iletisim's first button) against the recorder stand-in.
''' </summary>
Public Class DogrudanHatTestleri

    ' AnaSayfa1 as "RS232 ve USB" opens it, on the port the registry keeps.
    Friend Shared Function AnaSayfaAc(ByVal hat As Kaydedici) As AnaSayfa1
        Registry.CurrentUser.SetValue("PortNo", hat.Port)
        Registry.CurrentUser.SetValue("EksiCheck", "False")
        MyProject.Forms.Iletisim.SecimYap = Nothing
        Dim f As New AnaSayfa1()
        f.Show()
        Return f
    End Function

    <Fact>
    Public Sub Acilis_KayitliPortuAcarVeAyarlariOkur()
        Using hat As New Kaydedici("seri"), mesaj As New Mesajlar()
            Dim f As AnaSayfa1 = AnaSayfaAc(hat)
            Assert.True(Kaydedici.Beklet(Function() f.Istasyom.Text = "2301"), hat.Kayit())
            Assert.Equal("5", f.Bolge.Text)
            Assert.Equal("12", f.Havza.Text)
            Assert.Contains("<- 'A'", hat.Kayit())
            Assert.Equal(hat.Port, f.PortNo.Text)
            f.Close()
        End Using
    End Sub

End Class
