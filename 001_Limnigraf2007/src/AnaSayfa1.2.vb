' Declares one data grid field for the partial form class AnaSayfa1; the imports bring threading,
' serial port, database and cryptography types into scope.
Imports System.Threading
Imports System.IO.IsolatedStorage
Imports System.Security.Cryptography
Imports Microsoft.Win32
Imports System.IO.Ports.SerialPort
Imports System.Data.OleDb
Imports System.Drawing.Text
Imports System.Drawing
Partial Public Class AnaSayfa1
    Inherits System.Windows.Forms.Form


#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' WithEvents lets this class's methods bind to the grid's events through Handles clauses.
    ''' </summary>
    Private WithEvents GSMListe As System.Windows.Forms.DataGridView
#End Region

End Class
