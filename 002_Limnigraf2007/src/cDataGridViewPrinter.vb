Imports System.Drawing.Printing

''' <summary>
''' Prints a DataGridView page by page inside the page margins: the title, the column headers and
''' the rows (visible columns, the cells' formatted text, grid lines). Columns wider than the page
''' are scaled down to fit. The new-row placeholder is not printed.
''' </summary>
Public Class cDataGridViewPrinter

    Private Izgara As DataGridView
    Private Belge As PrintDocument
    Private Ortala As Boolean
    Private BaslikVar As Boolean
    Private BaslikYazi As String
    Private BaslikFont As Font
    Private BaslikRenk As Color
    Private SayfaNoVar As Boolean

    ' The next row to print and the page being drawn; both go back to the start on BeginPrint.
    Private SiradakiSatir As Integer
    Private SayfaNo As Integer

    Public Sub New(ByVal grid As DataGridView, ByVal document As PrintDocument, ByVal centerOnPage As Boolean, ByVal withTitle As Boolean, ByVal titleText As String, ByVal titleFont As Font, ByVal titleColor As Color, ByVal withPaging As Boolean)
        Izgara = grid
        Belge = document
        Ortala = centerOnPage
        BaslikVar = withTitle
        BaslikYazi = titleText
        BaslikFont = titleFont
        BaslikRenk = titleColor
        SayfaNoVar = withPaging
        SiradakiSatir = 0
        SayfaNo = 0
        If Belge IsNot Nothing Then AddHandler Belge.BeginPrint, AddressOf Belge_BeginPrint
    End Sub

    Private Sub Belge_BeginPrint(ByVal sender As Object, ByVal e As PrintEventArgs)
        SiradakiSatir = 0
        SayfaNo = 0
    End Sub

    ''' <summary>Draws one page; returns True while rows remain for another page.</summary>
    Public Function DrawDataGridView(ByVal e As PrintPageEventArgs) As Boolean
        Dim g As Graphics = e.Graphics
        Dim alan As Rectangle = e.MarginBounds
        SayfaNo += 1

        ' Visible columns in display order, scaled to the page width when wider.
        Dim sutunlar As New List(Of DataGridViewColumn)
        For Each col As DataGridViewColumn In Izgara.Columns
            If col.Visible Then sutunlar.Add(col)
        Next
        sutunlar.Sort(Function(a, b) a.DisplayIndex.CompareTo(b.DisplayIndex))
        Dim toplam As Single = 0
        For Each col As DataGridViewColumn In sutunlar
            toplam += col.Width
        Next
        Dim oran As Single = 1
        If toplam > alan.Width Then oran = alan.Width / toplam
        Dim solX As Single = alan.Left
        If Ortala Then solX = alan.Left + (alan.Width - toplam * oran) / 2

        Dim hucreFmt As New StringFormat(StringFormatFlags.NoWrap)
        hucreFmt.LineAlignment = StringAlignment.Center
        hucreFmt.Trimming = StringTrimming.EllipsisCharacter
        Dim ortaFmt As New StringFormat
        ortaFmt.Alignment = StringAlignment.Center

        Dim y As Single = alan.Top
        Dim altSinir As Single = alan.Bottom
        Dim yaziFont As Font = Izgara.Font

        ' Title
        If BaslikVar AndAlso BaslikYazi <> "" Then
            Dim bFont As Font = IIf(BaslikFont Is Nothing, yaziFont, BaslikFont)
            Dim h As Single = g.MeasureString(BaslikYazi, bFont, alan.Width, ortaFmt).Height
            Using firca As New SolidBrush(BaslikRenk)
                g.DrawString(BaslikYazi, bFont, firca, New RectangleF(alan.Left, y, alan.Width, h), ortaFmt)
            End Using
            y += h + 5
        End If

        ' Page number at the bottom
        If SayfaNoVar Then
            Dim h As Single = yaziFont.GetHeight(g)
            g.DrawString("Sayfa " & SayfaNo, yaziFont, Brushes.Black, New RectangleF(alan.Left, alan.Bottom - h, alan.Width, h), ortaFmt)
            altSinir -= h + 5
        End If

        ' Column headers
        Dim basFont As Font = Izgara.ColumnHeadersDefaultCellStyle.Font
        If basFont Is Nothing Then basFont = yaziFont
        Dim basYuk As Single = basFont.GetHeight(g) + 6
        Dim x As Single = solX
        For Each col As DataGridViewColumn In sutunlar
            Dim w As Single = col.Width * oran
            g.FillRectangle(Brushes.LightGray, x, y, w, basYuk)
            g.DrawRectangle(Pens.Black, x, y, w, basYuk)
            g.DrawString(col.HeaderText, basFont, Brushes.Black, New RectangleF(x + 2, y, w - 4, basYuk), hucreFmt)
            x += w
        Next
        y += basYuk

        ' Rows, as many as fit (at least one per page so the job always moves on)
        Dim satirYuk As Single = yaziFont.GetHeight(g) + 6
        Dim basilan As Integer = 0
        Do While SiradakiSatir < Izgara.Rows.Count
            Dim satir As DataGridViewRow = Izgara.Rows(SiradakiSatir)
            If Not satir.IsNewRow AndAlso satir.Visible Then
                If basilan > 0 AndAlso y + satirYuk > altSinir Then Exit Do
                x = solX
                For Each col As DataGridViewColumn In sutunlar
                    Dim w As Single = col.Width * oran
                    Dim yazi As String = Convert.ToString(satir.Cells(col.Index).FormattedValue)
                    g.DrawRectangle(Pens.Black, x, y, w, satirYuk)
                    g.DrawString(yazi, yaziFont, Brushes.Black, New RectangleF(x + 2, y, w - 4, satirYuk), hucreFmt)
                    x += w
                Next
                y += satirYuk
                basilan += 1
            End If
            SiradakiSatir += 1
        Loop

        ' More pages only if a printable row is left.
        For i As Integer = SiradakiSatir To Izgara.Rows.Count - 1
            If Not Izgara.Rows(i).IsNewRow AndAlso Izgara.Rows(i).Visible Then Return True
        Next
        Return False
    End Function

End Class
