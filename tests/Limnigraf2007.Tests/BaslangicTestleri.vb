Imports System.Reflection
Imports Limnigraf2007.My

''' <summary>
''' The program's start (MyApplication) and the windows Iletisim's buttons open.
''' </summary>
Public Class BaslangicTestleri

    ' Clicks one of Iletisim's buttons (on a fresh Iletisim: the button's Application.Exit closes it)
    ' and closes the window it shows as soon as that window shows. Returns whether it was seen and
    ' what sinama said of it then.
    Friend Shared Function PencereAcildiMi(ByVal buton As Func(Of Iletisim, Button), ByVal pencere As Func(Of Form), Optional ByVal sinama As Func(Of Boolean) = Nothing) As Boolean
        Dim goruldu As Boolean = False
        Dim zaman As New Timer With {.Interval = 300}
        AddHandler zaman.Tick, Sub()
                                   Dim f As Form = pencere()
                                   If f.Visible Then
                                       goruldu = sinama Is Nothing OrElse sinama()
                                       zaman.Stop()
                                       f.Close()
                                   End If
                               End Sub
        Dim ilet As Iletisim = MyProject.Forms.Iletisim
        ilet.Show()
        zaman.Start()
        Using mesaj As New Mesajlar()
            buton(ilet).PerformClick()
        End Using
        zaman.Stop()
        Application.DoEvents()
        Return goruldu
    End Function

    <Fact>
    Public Sub Baslangic_IletisimAnaPencere()
        Dim uygulama As New MyApplication()
        uygulama.GetType().GetMethod("OnCreateMainForm", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(uygulama, Nothing)
        Dim ana As Form = CType(uygulama.GetType().GetProperty("MainForm", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(uygulama), Form)
        Assert.IsType(Of Iletisim)(ana)
    End Sub

    <Fact>
    Public Sub IletisimButonlari_PencereleriAcar()
        ' As on a first run: no port chosen yet.
        Microsoft.Win32.Registry.CurrentUser.DeleteValue("PortNo", False)
        Dim ana As Func(Of Form) = Function() MyProject.Forms.AnaSayfa1
        Assert.True(PencereAcildiMi(Function(f) f.USB, ana, Function() MyProject.Forms.AnaSayfa1.TabMenu.SelectedTab IsNot MyProject.Forms.AnaSayfa1.Modem), "RS232 ve USB")
        Assert.True(PencereAcildiMi(Function(f) f.LineModem, ana, Function() MyProject.Forms.AnaSayfa1.TabMenu.SelectedTab Is MyProject.Forms.AnaSayfa1.Modem), "Line veya GSM Modem")
        Assert.True(PencereAcildiMi(Function(f) f.GSM, Function() MyProject.Forms.ADSLModem), "GPRS Modem")
        Assert.True(PencereAcildiMi(Function(f) f.Button1, Function() MyProject.Forms.FlashKart), "Flash Kart")
    End Sub

End Class
