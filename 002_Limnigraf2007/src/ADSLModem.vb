' Declares the controls and state for a Windows Forms window that holds buttons, text boxes,
' labels, a panel, a check box, three timers and a set of data grid columns. It also keeps socket
' endpoint objects, thread references, and many string and integer fields that hold the window's
' working state. Seven GDI32 functions are imported for drawing with device contexts and bitmaps.
Imports System.Net
Imports System.Net.Sockets
Imports System.IO.Ports
Imports System.Threading
Imports System.Exception
Imports System.ComponentModel
Imports System.Drawing.Printing

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ADSLModem
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring controls Friend WithEvents lets handlers in this class attach to their events with
    ''' Handles clauses.
    ''' </summary>
    Friend WithEvents IstasyonEkle As System.Windows.Forms.Button
    Friend WithEvents Limnigraf As System.Windows.Forms.Panel
    Friend WithEvents AlarmReset As System.Windows.Forms.Button
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents IpNo As System.Windows.Forms.TextBox
    Friend WithEvents IstAdi As System.Windows.Forms.TextBox
    Friend WithEvents VeriKaydet As System.Windows.Forms.Button
    ''' <summary>
    ''' These are System.Windows.Forms timers, so their Tick events run on the UI thread and can
    ''' touch the controls directly.
    ''' </summary>
    Friend WithEvents BaglanTimer As System.Windows.Forms.Timer
    Friend WithEvents Zaman As System.Windows.Forms.Timer
    Friend WithEvents C1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents C2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents C23 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents C4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents C5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents C6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents C7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents C8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents C9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents C18 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents C20 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents C10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents C14 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents C16 As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' Only this grid column is a check-box column; the other columns declared here are text-box
    ''' columns.
    ''' </summary>
    Friend WithEvents C17 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents C22 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents C21 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents C3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents C11 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents C12 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents C13 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataCheck As System.Windows.Forms.CheckBox
    Friend WithEvents Read As System.Windows.Forms.Timer

    Private CihazType As String
    Private BlokSay As String
    Private a As Integer
    Private Datasayisi As Integer
    Private KurGun As String
    Private KurAy As String
    Private KurYil As String
    Private KurSaat As String
    Private kurDakika As String
    Private HafizaDur As Integer
    Private VeriBardeger As Integer
    Private eksicek As Boolean
    ''' <summary>
    ''' Devam is Shared, so every instance of this form reads and writes one value, unlike the other
    ''' fields, which are per instance.
    ''' </summary>
    Private Shared Devam As Boolean
    Private ResBasla As Boolean
    Private Degistir As Boolean
    Private RSDeger As String
    Private RSBirim As String
    Private Kayitdeger As Integer
    Private Deger As Boolean
    ''' <summary>
    ''' The field is named sender, so inside any event handler with the usual sender parameter that
    ''' parameter hides it, and the field must then be reached as Me.sender.
    ''' </summary>
    Friend sender As System.Net.Sockets.Socket
    Friend ipHostinfo As System.Net.IPHostEntry
    Friend ipAdd As System.Net.IPAddress
    ''' <summary>
    ''' An IPEndPoint pairs an IPAddress with a port number.
    ''' </summary>
    Friend remoteEP As System.Net.IPEndPoint
    Private SonYil As String
    Private SonAy As String
    Private Songun As String
    Private SonSaat As String
    Private SonDakika As String
    Private Adet As Integer
    Private d As Integer
    Private İpnumarasi As String
    Private Comno As Integer
    Private RowSayi As String
    Private HafizaDosyaAdi As String
    Private OrtUrt1 As String
    Private Aralik1 As String
    Public StVeri As String
    Private Dosyaheceadedi As Integer
    Private datahece As String
    Private HavzaAdi As String
    Private IstasyonAdi As String
    Private Kurulumyil As String
    Private GunSayisi As String
    Private DosyaAdi As String
    Private HexDosya As String
    Private HexDosya1 As String
    Private KurTarih As String
    Private BeklemeSuresi As String
    Private RowDeger As Integer
    Private Geldi As String
    Private ZamanDeger As Integer
    Private KalanSure As Integer
    ''' <summary>
    ''' Array fields declared without a size stay Nothing until an array is assigned to them.
    ''' </summary>
    Public msg() As Byte
    Private msg1() As Byte
    ''' <summary>
    ''' The controls above may only be used from the UI thread, so code running on these threads
    ''' must reach them through Invoke or BeginInvoke.
    ''' </summary>
    Public th As System.Threading.Thread
    Public cap As System.Threading.Thread
    Public Data As String
    Private i As Integer
    Private GeciciHafiza As String
    Private IlkDegerGir As Boolean
    Private Verigecici As String
    Private Col1 As String
    Private Col2 As String
    Private Col3 As String
    Private Col4 As String
    Private Col5 As String
    Private Col6 As String
    Private Col7 As String
    Private Col8 As String
    Private Col9 As String
    Private Col10 As String
    Private Col11 As String
    Private Col12 As String
    Private Col13 As String
    Private Col14 As String
    Private Col15 As String
    Private Col16 As String
    Private MyDataGridViewPrinter As cDataGridViewPrinter
    Private Kanal As System.Threading.Thread

    ''' <summary>
    ''' A Declare with no Ansi or Unicode modifier marshals strings as ANSI, which matches the
    ''' CreateDCA export named in the Alias.
    ''' </summary>
    Private Declare Function CreateDC Lib "gdi32" Alias "CreateDCA" (ByVal lpDriverName As String, ByVal lpDeviceName As String, ByVal lpOutput As String, ByVal lpInitData As String) As Integer
    Private Declare Function CreateCompatibleDC Lib "GDI32" (ByVal hDC As Integer) As Integer
    ''' <summary>
    ''' The bitmap should be made compatible with the original device context and not with a new
    ''' memory context, since a new memory context starts with a one by one monochrome bitmap.
    ''' </summary>
    Private Declare Function CreateCompatibleBitmap Lib "GDI32" (ByVal hDC As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer) As Integer
    Private Declare Function GetDeviceCaps Lib "gdi32" (ByVal hdc As Integer, ByVal nIndex As Integer) As Integer
    Private Declare Function SelectObject Lib "GDI32" (ByVal hDC As Integer, ByVal hObject As Integer) As Integer
    ''' <summary>
    ''' The native BitBlt takes the destination context first and the source context sixth, whatever
    ''' the parameter names say, and op selects the raster operation.
    ''' </summary>
    Private Declare Function BitBlt Lib "GDI32" (ByVal srchDC As Integer, ByVal srcX As Integer, ByVal srcY As Integer, ByVal srcW As Integer, ByVal srcH As Integer, ByVal desthDC As Integer, ByVal destX As Integer, ByVal destY As Integer, ByVal op As Integer) As Integer
    Private Declare Function DeleteDC Lib "GDI32" (ByVal hDC As Integer) As Integer
    ''' <summary>
    ''' A GDI object should be selected out of any device context before DeleteObject is called on
    ''' it, and contexts made by CreateDC or CreateCompatibleDC are released with DeleteDC.
    ''' </summary>
    Private Declare Function DeleteObject Lib "GDI32" (ByVal hObj As Integer) As Integer
End Class
