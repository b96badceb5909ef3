' A Windows Forms form that keeps its working state in private Boolean, Integer and String fields,
' each set to its initial value when an instance is created. The constructor then builds the
' designer components, and Dispose releases the component container only on an explicit dispose
' before handing off to the base form.
Partial Public Class ADSLModem
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Dim VeriReset As Boolean = False
    Dim Saniye As Integer = 0
    Dim kabulet As Integer = 1973
    Dim CihazResetle As Boolean = False
    Dim ZamanaGirme As Boolean = False
    Dim BurayaGirme As Boolean = False
    Dim Zamasimideger As Integer = 0
    Dim setupokut As Boolean = False
    Dim BirdahaGirme As Boolean = False

    Dim SetupKur As Boolean = False
    Dim veriokut As Boolean = False

    Dim ZamanAsimis As Boolean = False
    Dim VeriAktaracak As Boolean = False
    Dim GPRSVeriAktaracak As Boolean = False
    Dim OnlineDatatrans As Boolean = False
    Dim LimnigrafBilgi As Boolean = False
    Dim SifreKur As Boolean = False
    Dim zamanas As Boolean = False
    Dim ResSetup As Boolean = False
    Dim SetupKuruldu As Boolean = False
    Dim AlarmResetle As Boolean = False
    Dim SifYeni1 As Boolean = False
    Dim SifYeni2 As Boolean = False
    Dim BilgiYukle As Boolean = False

    ''' <summary>
    ''' VB array bounds are upper indexes, so this holds 2001 strings, indexes 0 to 2000, each
    ''' Nothing until assigned; DecVeri and HexVeri are sized the same way.
    ''' </summary>
    Dim TaramaZamani(2000) As String

    ''' <summary>
    ''' Declared Friend rather than Dim, so code anywhere in the assembly can read or set this flag,
    ''' while the Dim fields are private.
    ''' </summary>
    Friend DataSetup As Boolean = False
    Dim ButonSetup As Boolean = False
    ''' <summary>
    ''' Declared As Object, so it holds a boxed Boolean False until reassigned.
    ''' </summary>
    Dim VeriTime As Object = False
    Dim Bag As Boolean = False
    Dim AlarmDurRes As String = "H"
    Dim Halarm As Boolean = False
    Dim Dalarm As Boolean = False
    Dim Yalarm As Boolean = False
    Dim Balarm As Boolean = False
    Dim AlarmFlash As Boolean = False
    Dim AlarmRes As Boolean = False
    Dim Baglandı As Boolean = False
    Dim GelenByte As Integer = 0
    Dim ButonVeri As Boolean = False
    Dim Bitti As Boolean = False
    Dim DataYap As Boolean = False
    Dim GPRSDataSay As Integer = 0

    Dim DecVeri(2000) As String
    Dim HexVeri(2000) As String
    ''' <summary>
    ''' Allocates 1,000,001 string references with every form instance.
    ''' </summary>
    Dim Dosyaveri(1000000) As String
    Dim ResetButon As Boolean = False
    Dim Flash As Boolean = False
    Dim AlarmTipi As String = ""
    Dim BilgiGelditime As Boolean = False
    Dim GsmModemHazirla As Boolean = False
    Dim OnlineBaglan As Boolean = False


    Dim ZamanAsti As Boolean = False
    Dim thgeldi As Boolean = False

    Dim DataAktar As Boolean = False
    Dim Verim As Boolean = False
    Dim OnlineCon As Boolean = False
    Dim IslemYapma As Boolean = False
    Dim bLandscapePagMode As Boolean = True

#Region "port Tanımları"


#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes MyBase.Dispose run even if disposing the components throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
