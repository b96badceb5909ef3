' Declares a designer-generated Windows Forms form: its controls, seven timers and ten grid text
' columns as WithEvents fields, plus form-level state, receive buffers and gdi32 drawing
' declarations. The Integer, Boolean and String fields live as long as the form, so they carry
' state from one event handler call to the next rather than being reset on each call. The
' constructor has to run InitializeComponent before any control field is used. Dispose releases
' the designer's component container and then hands off to the base Form.
Imports System.Runtime.InteropServices
Imports System.Drawing.Bitmap
Imports System.Drawing.Image
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports System.IO.Ports
Imports System.Threading
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class AnaSayfa1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each control is declared WithEvents so that a method with a Handles clause is wired to its
    ''' events automatically. Friend scope lets other code in the same assembly reach the control
    ''' directly. Each field stays Nothing until InitializeComponent assigns it.
    ''' </summary>
    Friend WithEvents PilDurumu As System.Windows.Forms.ProgressBar
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents LimnigrafOku As System.Windows.Forms.Button
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents BilgiOku As System.Windows.Forms.Button
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents PortNo As System.Windows.Forms.ComboBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents AlarmText As System.Windows.Forms.Label
    Friend WithEvents AlarmReset As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents HizliAlarmCheck As System.Windows.Forms.CheckBox
    Friend WithEvents AltAlarmCheck As System.Windows.Forms.CheckBox
    Friend WithEvents HizAlarm As System.Windows.Forms.TextBox
    Friend WithEvents UstAlarmcheck As System.Windows.Forms.CheckBox
    Friend WithEvents AltAlarm As System.Windows.Forms.TextBox
    Friend WithEvents UstAlarm As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Esel As System.Windows.Forms.TextBox
    Friend WithEvents Aralik As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents OrtUrt As System.Windows.Forms.TextBox
    Friend WithEvents Istasyom As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Havza As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Bolge As System.Windows.Forms.TextBox
    Friend WithEvents SifreButon As System.Windows.Forms.Button
    Friend WithEvents HataMesaj As System.Windows.Forms.ErrorProvider
    ''' <summary>
    ''' These timers are WinForms timers, so their Tick handlers run on the UI thread. Those
    ''' handlers can change the controls and the shared fields below without marshalling.
    ''' </summary>
    Friend WithEvents GelenAlrm As System.Windows.Forms.Timer
    Friend WithEvents FlashZaman As System.Windows.Forms.Timer
    Friend WithEvents Timeout As System.Windows.Forms.Timer
    Friend WithEvents ReadTime As System.Windows.Forms.Timer
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents PinKod As System.Windows.Forms.TextBox
    Friend WithEvents GsmDurum As System.Windows.Forms.TextBox
    Friend WithEvents PinButon As System.Windows.Forms.Button
    Friend WithEvents Panel15 As System.Windows.Forms.Panel
    Friend WithEvents btnPrintPreview As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents listesil As System.Windows.Forms.Button
    Friend WithEvents Panel16 As System.Windows.Forms.Panel
    Friend WithEvents IletisimSon As System.Windows.Forms.Button
    Friend WithEvents IstasyonBaglan As System.Windows.Forms.Button
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents GSMistadi As System.Windows.Forms.TextBox
    Friend WithEvents TelNo As System.Windows.Forms.TextBox
    Friend WithEvents ModemBag As System.Windows.Forms.Button
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents ModemPort As System.Windows.Forms.ComboBox
    Friend WithEvents Modemtime As System.Windows.Forms.Timer
    Friend WithEvents Panel17 As System.Windows.Forms.Panel
    Friend WithEvents GelenBilgi As System.Windows.Forms.TextBox
    Friend WithEvents BaglanBar As System.Windows.Forms.ProgressBar
    Friend WithEvents Modemtimeout As System.Windows.Forms.Timer
    Friend WithEvents ModemZaman As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Modembekle As System.Windows.Forms.Timer
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    ''' <summary>
    ''' These fields hold only column definitions. Each of C1 to C10 displays its cells as text,
    ''' whatever value is stored in the cell.
    ''' </summary>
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

    ''' <summary>
    ''' A class-level Dim is Private. Every field from here down belongs to the form instance and
    ''' keeps its value between handler calls until code changes it.
    ''' </summary>
    Dim SeriTimesay As Integer
    Dim time As Integer = 0
    Dim rc As Integer
    Dim I As Integer = 0
    Dim VeriReset As Boolean = False
    Dim kabulet As Integer = 1973
    Dim BlokSay As String
    Dim a As Integer
    Dim Datasayisi As Integer
    Dim setupokut As Boolean = False
    Dim SetupKur As Boolean = False
    Dim ModemKuruldu As Boolean = False
    Dim veriokut As Boolean = False
    Dim zamanasimis As Boolean = False
    Dim Datatrans As Boolean = False
    Dim Comno As Integer
    Dim DataEksik As Boolean = False
    Dim StVeri As String
    ''' <summary>
    ''' In Visual Basic the array bound is the highest index, so DecVeri and HexVeri each hold 2001
    ''' strings, indexed 0 to 2000. They are Friend, so other classes in the assembly can read them.
    ''' </summary>
    Friend DecVeri(2000) As String
    Friend HexVeri(2000) As String
    ''' <summary>
    ''' With a bound of 1000000 there are 1,000,001 string slots. That is about 8 MB of references
    ''' on a 64-bit process, or about 4 MB on a 32-bit one, allocated when the form is created. Each
    ''' element stays Nothing until a string is assigned to it.
    ''' </summary>
    Dim Dosyaveri(1000000) As String
    Dim Dosyaheceadedi As Integer
    Dim CihazType As String
    Dim datahece As String
    Dim HavzaAdi As String
    Dim IstasyonAdi As String
    Dim Kurulumyil As String
    Dim GunSayisi As String
    Dim ResetButon As Boolean = False
    Dim Flash As Boolean
    Dim DosyaAdi As String
    Dim HexDosya As String
    Dim Verim As Boolean = False
    Dim HexDosya1 As String
    Dim KurTarih As String
    Dim Kayitdeger As Integer
    Dim Deger As Boolean
    Dim BeklemeSuresi As String
    Dim SifreKur As Boolean = False
    Dim KurGun As String
    Dim KurAy As String
    Dim KurYil As String
    Dim KurSaat As String
    Dim kurDakika As String
    Dim HafizaDur As Integer
    Dim VeriBardeger As Integer
    Dim zamanas As Boolean = False
    Dim eksicek As Boolean
    Dim ResSetup As Boolean = False
    Dim SetupKuruldu As Boolean = False
    Dim AlarmTipi As String = ""
    Dim mlTicks As Long
    Dim ResBasla As Boolean
    Dim AlarmResetle As Boolean = False
    Dim SifYeni1 As Boolean = False
    Dim SifYeni2 As Boolean = False
    Dim Degistir As Boolean
    Dim CihazResetle As Boolean = False
    Dim BilgiYukle As Boolean = False
    Dim ButonSecim As String
    Dim GirmeD As Boolean
    Dim Verigec As String
    Dim SeriNumara As String
    Dim BaglanKopar As Integer = 0
    Dim Adet As Integer
    Dim RowSayi As String

    'Genel işlemler için gereksinimler
    Private MyDataGridViewPrinter As cDataGridViewPrinter 'datalistviewden print aldırabilmek için gerekli kod

    Private bLandscapePagMode As Boolean = True
    Dim ByteVeri As Byte
    ''' <summary>
    ''' This byte buffer has 1401 elements, indexed 0 to 1400, and each starts at zero. An index
    ''' above 1400 raises IndexOutOfRangeException.
    ''' </summary>
    Dim GelenByteVeri(1400) As Byte

    ''' <summary>
    ''' Declare statements bind directly to exported gdi32 functions. The alias selects the ANSI
    ''' entry point CreateDCA, which matches the ANSI marshalling Declare applies to String
    ''' arguments by default.
    ''' </summary>
    Private Declare Function CreateDC Lib "gdi32" Alias "CreateDCA" (ByVal lpDriverName As String, ByVal lpDeviceName As String, ByVal lpOutput As String, ByVal lpInitData As String) As Integer
    ''' <summary>
    ''' The memory device context returned here uses the same format as the hDC passed in. A bitmap
    ''' from CreateCompatibleBitmap on the same hDC can then be selected into it and drawn on.
    ''' </summary>
    Private Declare Function CreateCompatibleDC Lib "GDI32" (ByVal hDC As Integer) As Integer
    Private Declare Function CreateCompatibleBitmap Lib "GDI32" (ByVal hDC As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer) As Integer
    ''' <summary>
    ''' nIndex chooses which device capability is returned, such as a size or a resolution of the
    ''' device behind hdc.
    ''' </summary>
    Private Declare Function GetDeviceCaps Lib "gdi32" (ByVal hdc As Integer, ByVal nIndex As Integer) As Integer
    ''' <summary>
    ''' GDI returns the object that was previously selected into the context. That object should be
    ''' selected back before the context is deleted, so the bitmap can be released.
    ''' </summary>
    Private Declare Function SelectObject Lib "GDI32" (ByVal hDC As Integer, ByVal hObject As Integer) As Integer
    ''' <summary>
    ''' Windows reads the first handle and the four values after it as the target rectangle. It
    ''' reads the handle after the size, with the next two values, as the source, whatever the
    ''' parameter names here say. op is the raster operation that combines the source pixels with
    ''' the target pixels.
    ''' </summary>
    Private Declare Function BitBlt Lib "GDI32" (ByVal srchDC As Integer, ByVal srcX As Integer, ByVal srcY As Integer, ByVal srcW As Integer, ByVal srcH As Integer, ByVal desthDC As Integer, ByVal destX As Integer, ByVal destY As Integer, ByVal op As Integer) As Integer
    ''' <summary>
    ''' DeleteDC is for contexts made by CreateDC or CreateCompatibleDC. DeleteObject frees the
    ''' bitmap, but only after the bitmap is no longer selected into a context.
    ''' </summary>
    Private Declare Function DeleteDC Lib "GDI32" (ByVal hDC As Integer) As Integer
    Private Declare Function DeleteObject Lib "GDI32" (ByVal hObj As Integer) As Integer

    ''' <summary>
    ''' InitializeComponent has to come first. Until it runs, every WithEvents control field is
    ''' Nothing and no Handles wiring is active.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base Form is disposed even if disposing a component throws.
        Try
            ' When disposing is False the call comes from the finalizer, and managed objects must
            ' not be touched. components is Nothing when the designer never created a container,
            ' so the check prevents a NullReferenceException.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base call frees the window handle and the child controls. It runs last so the
            ' components are released before the form itself is torn down.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

End Class
