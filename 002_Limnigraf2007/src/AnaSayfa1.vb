Imports System.IO.Ports
Imports System.Timers
Imports Limnigraf2007.cDataGridViewPrinter
Imports System.Drawing.Printing
Imports System.Threading
Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports Microsoft.VisualBasic.FileIO
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class AnaSayfa1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes sure the base form is disposed even if disposing the component list
        ' throws.
        Try
            ' disposing is False when this is called from the finalizer, and other managed objects
            ' must not be touched then. So the component list is released only on an explicit
            ' Dispose.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents GelenBilgi As System.Windows.Forms.TextBox
    Friend WithEvents BaglanBar As System.Windows.Forms.ProgressBar
    Friend WithEvents Modemtimeout As System.Windows.Forms.Timer
    Friend WithEvents ModemZaman As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Modembekle As System.Windows.Forms.Timer
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents C1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents C2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents C3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents C4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents C5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents C6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents C7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents C8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents C9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents C10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ReadTime As System.Windows.Forms.Timer

    Dim SeriTimesay As Integer ' Dosya indirme sayacı
    Dim time As Integer = 0 'zaman aşımının ara kod döngü sayacı
    Dim rc As Integer ' zaman aşım donguleri
    Dim timegir As Boolean ' zamana asimina uğradığında olması gereken süre onceden tanımlansın diye
    ''' <summary>
    ''' VB names are case-insensitive, so an i anywhere in this class means this field unless a
    ''' local of the same name shadows it. Its value carries over between calls and timer ticks.
    ''' </summary>
    Dim I As Integer = 0 ' bazı döngülerin vetimeoutlarda kullanılacak sayac.
    Dim VeriReset As Boolean = False 'veri setup yaparken okunuyor veri okundu yazısının değiştirmek için
    Dim kabulet As Integer = 1973 'cihaz tipi okunduktan sonra zaman aşımı için gereken derleme durumudur...
    Dim BlokSay As String ' alınacak bloğun hex değerini tutmak için
    Dim a As Integer 'veri onayı gönderirken kullanılır
    Dim Datasayisi As Integer 'kaç defa verilerin okunacağını tutmak için 4093/5 bolumüdür
    Dim setupokut As Boolean = False 'setup dosyası okumak yapmakımı yoksa tekrar veri okumamı olduğunu saklamak için.
    Dim SetupKur As Boolean = False 'setup kurup kurmadığımızı anlamak için 
    Dim ModemKuruldu As Boolean = False 'ModmeBaglan butonu için modem kurulumu yapılmaması için
    Dim veriokut As Boolean = False 'veri datagrid kullanımını kontrol eder..
    Dim zamanasimis As Boolean = False 'zaman aşımı olduysa kontrolu yapar
    Dim Datatrans As Boolean = False 'Datayı okumaya basladıgı kontrol eder
    Dim Comno As Integer 'limnigrafın koduldugu comnumaraları
    Dim DataEksik As Boolean = False 'Her okunan veri paketlerinin eksiksiz olup olmadığını kontrol eder
    Dim StVeri As String 'ara veri depolama deger
    ''' <summary>
    ''' VB array bounds are inclusive, so this holds indexes 0 through 2000, which is 2001 elements,
    ''' and HexVeri is the same size. Both are Friend, so other code in the assembly can read and
    ''' replace them.
    ''' </summary>
    Friend DecVeri(2000) As String 'hex kodlarının dec olarak tutulduğu veri paketi
    Friend HexVeri(2000) As String ' alınan veri paketlerinin hex olarak tutuldugu 
    ''' <summary>
    ''' Indexes run from 0 through 1990000, which is 1990001 references allocated when the form is
    ''' created. That is about 8 MB with 4-byte references, or about 16 MB with 8-byte ones, before
    ''' any string is stored.
    ''' </summary>
    Dim Dosyaveri(1990000) As String 'Limnigrafdaki verilerin okunup indekslerini daha sonraki okumalarda kaldırmak için atandı
    Dim Dosyaheceadedi As Integer 'dosya heceleri tanımlamak için
    Dim CihazType As String ' cihaz tipini tutar
    Dim datahece As String 'limnigrafları atona kadarki verilerin okunup dosyaya yazılıp yazılmadığını tutar
    Dim HavzaAdi As String 'Havza adını tutar
    Dim IstasyonAdi As String 'istasyon adını tutar
    Dim Kurulumyil As String 'kurulum yılını tutar
    Dim GunSayisi As String ' limnigraf günsayisini tutar
    Dim ResetButon As Boolean = False 'cihaz resetleme butonu kontrolü
    Dim Flash As Boolean 'Flash okuması yapılıyormu yok mu kontrolu
    Dim DosyaAdi As String ' dosya oluşumu için
    Dim HexDosya As String 'dosyaya kaydedilecek hex dosyası için köprü
    Dim Verim As Boolean = False 'Eski cihazların verimlerinin doğru okunabilmesi için
    Dim HexDosya1 As String ' Verim için kontrol
    Dim KurTarih As String ' kurulum tarihi için
    Dim Kayitdeger As Integer ' butonları kontol etmek için kullanılır
    Dim Deger As Boolean 'hex değerin dec e cevrildigini kontorl eder
    Dim BeklemeSuresi As String 'veri gönderilirken beklenecek sure donguleri
    Dim SifreKur As Boolean = False 'Sifre kurulmasını kontorol eder
    Dim KurGun As String ' kurulum gunu foklamada kullanacn degiskenler
    Dim KurAy As String
    Dim KurYil As String
    Dim KurSaat As String
    Dim kurDakika As String
    Dim HafizaDur As Integer 'setup kurularken VE o blokatlarken hafizada bulunan veri durmunu gosterir
    Dim VeriBardeger As Integer ' setup butonu ve dosya oku butonuun okuma yuzdelik ilerleyişini gosterir
    Dim zamanas As Boolean = False ' zaman aşımında olan hataları saklar ve gösterir
    Dim eksicek As Boolean 'limnigraf bataryasının zayıf oldugunu uyarır.
    Dim ResSetup As Boolean = False 'resetlenen cihazların okunmaya izin verir ve setup okumayı kontrol ede
    Dim SetupKuruldu As Boolean = False 'setup okundugu zaman kontrolu yapmak icin
    ''' <summary>
    ''' This flag is Shared, so one value is common to every open instance of this form. The other
    ''' flags here are kept separately for each instance.
    ''' </summary>
    Private Shared Devam As Boolean ' Alarm resetleme onayı icin 
    Dim AlarmTipi As String = "" ' Alarmın tipini gosterir
    Private mlTicks As Long ' alam tipini gösterne timer sayac.
    Dim ResBasla As Boolean ' setupu okurken cihaz resetlendimi yoksa RS232 butonu acık kalmıstır onu kontrol ede
    Dim AlarmResetle As Boolean = False 'alarm resetleme işlemi olayına baslamak in
    Dim SifYeni1 As Boolean = False 'eski sifrenin kontrol edilip edilmediğini kontrol eder
    Dim SifYeni2 As Boolean = False ' yeni sifrenin kontrol edilip edilmediğini kontrol eder
    Dim Degistir As Boolean ' SifreDegisim kontrol eder
    Dim CihazResetle As System.Boolean = False ' Cihaz Reset Algılama
    Dim BilgiYukle As Boolean = False ' Bir cihazdan veri okunurken dosya açok baska bir cihazdan okumak için kzaman
    Dim ButonSecim As String ' sifreleri yeniden eskiye cevirme kontol eder
    Dim GirmeD As Boolean
    Dim Verigec As String 'Veri yuklemede gecen zamanı yazdırır
    Dim SeriNumara As String 'Seri String
    Dim BaglanKopar As Integer = 0 ' baglan kapat sayıcısı
    Dim Adet As Integer 'GSMlisteye manuel ekleme 
    Dim RowSayi As String ' datagridtextboxtaki satır sayisi
    Private MyDataGridViewPrinter As cDataGridViewPrinter
    Private bLandscapePagMode As Boolean = True
    Dim ByteVeri As Byte ' Veri okumak için puffer temizleme byte veri
    ''' <summary>
    ''' Indexes run from 0 through 1400, which is 1401 bytes.
    ''' </summary>
    Dim GelenByteVeri(1400) As Byte ' Alınan byte dizilerini temizlemek için (inputbuffer sıkıntısı olmaması için)

    ''' <summary>
    ''' These declarations carry no Ansi or Unicode modifier, so strings are marshalled as ANSI,
    ''' which matches the CreateDCA entry point. Every DC returned here has to be released with
    ''' DeleteDC and every bitmap with DeleteObject, or the GDI handles stay allocated for the life
    ''' of the process.
    ''' </summary>
    Private Declare Function CreateDC Lib "gdi32" Alias "CreateDCA" (ByVal lpDriverName As String, ByVal lpDeviceName As String, ByVal lpOutput As String, ByVal lpInitData As String) As Integer
    Private Declare Function CreateCompatibleDC Lib "GDI32" (ByVal hDC As Integer) As Integer
    Private Declare Function CreateCompatibleBitmap Lib "GDI32" (ByVal hDC As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer) As Integer
    Private Declare Function GetDeviceCaps Lib "gdi32" (ByVal hdc As Integer, ByVal nIndex As Integer) As Integer
    ''' <summary>
    ''' SelectObject returns the object that was selected into the DC before. That object has to be
    ''' selected back before the DC or the new bitmap is deleted, because a bitmap still selected
    ''' into a DC cannot be deleted.
    ''' </summary>
    Private Declare Function SelectObject Lib "GDI32" (ByVal hDC As Integer, ByVal hObject As Integer) As Integer
    Private Declare Function BitBlt Lib "GDI32" (ByVal srchDC As Integer, ByVal srcX As Integer, ByVal srcY As Integer, ByVal srcW As Integer, ByVal srcH As Integer, ByVal desthDC As Integer, ByVal destX As Integer, ByVal destY As Integer, ByVal op As Integer) As Integer
    Private Declare Function DeleteDC Lib "GDI32" (ByVal hDC As Integer) As Integer
    Private Declare Function DeleteObject Lib "GDI32" (ByVal hObj As Integer) As Integer

    ''' <summary>
    ''' InitializeComponent has to run before anything else, because until then every control field
    ''' is Nothing and any access throws NullReferenceException.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
End Class
