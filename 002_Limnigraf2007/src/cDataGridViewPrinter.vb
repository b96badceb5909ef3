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
        If Belge IsNot Nothing Then
            AddHandler Belge.BeginPrint, AddressOf Belge_BeginPrint
            ' Mono leaves a shown preview's controller on the document: the next Print() would go there.
            Belge.PrintController = New StandardPrintController()
        End If
    End Sub

    Private Sub Belge_BeginPrint(ByVal sender As Object, ByVal e As PrintEventArgs)
        SiradakiSatir = 0
        SayfaNo = 0
    End Sub

    ''' <summary>Draws one page; returns True while rows remain for another page.</summary>
    Public Function DrawDataGridView(ByVal e As PrintPageEventArgs) As Boolean
        Dim g As Graphics = e.Graphics
        ' Mono's printing places text in the printer's points, lines in the page unit (its preview
        ' draws both alike), so a print is drawn in points: 0.72 of the hundredths of an inch. It
        ' also draws and measures a font at 96/72 of its size, so a print's fonts are 3/4 of theirs.
        Dim k As Single = 1
        If Not Belge.PrintController.IsPreview Then
            g.PageUnit = GraphicsUnit.Point
            k = 0.72F
        End If
        Dim alan As New RectangleF(e.MarginBounds.X * k, e.MarginBounds.Y * k, e.MarginBounds.Width * k, e.MarginBounds.Height * k)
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
        Dim oran As Single = k
        If toplam * oran > alan.Width Then oran = alan.Width / toplam
        Dim solX As Single = alan.Left
        If Ortala Then solX = alan.Left + (alan.Width - toplam * oran) / 2

        Dim y As Single = alan.Top
        Dim altSinir As Single = alan.Bottom
        Dim yaziFont As Font = BaskiFontu(Izgara.Font, k)

        ' Title
        If BaslikVar AndAlso BaslikYazi <> "" Then
            Dim bFont As Font = If(BaslikFont Is Nothing, yaziFont, BaskiFontu(BaslikFont, k))
            Dim olcu As SizeF = g.MeasureString(BaslikYazi, bFont)
            Dim h As Single = olcu.Height
            Using firca As New SolidBrush(BaslikRenk)
                g.DrawString(BaslikYazi, bFont, firca, alan.Left + (alan.Width - olcu.Width) / 2, y)
            End Using
            y += h + 5 * k
        End If

        ' Page number at the bottom
        If SayfaNoVar Then
            Dim h As Single = yaziFont.GetHeight(g)
            Dim sayfaYazi As String = "Sayfa " & SayfaNo
            g.DrawString(sayfaYazi, yaziFont, Brushes.Black, alan.Left + (alan.Width - g.MeasureString(sayfaYazi, yaziFont).Width) / 2, alan.Bottom - h)
            altSinir -= h + 5 * k
        End If

        ' Column headers
        Dim basFont As Font = Izgara.ColumnHeadersDefaultCellStyle.Font
        If basFont Is Nothing Then basFont = Izgara.Font
        basFont = BaskiFontu(basFont, k)
        Dim basYuk As Single = basFont.GetHeight(g) + 6 * k
        Dim x As Single = solX
        For Each col As DataGridViewColumn In sutunlar
            Dim w As Single = col.Width * oran
            g.FillRectangle(Brushes.LightGray, x, y, w, basYuk)
            g.DrawRectangle(Pens.Black, x, y, w, basYuk)
            HucreYaz(g, col.HeaderText, basFont, x, y, w, basYuk, k)
            x += w
        Next
        y += basYuk

        ' Rows, as many as fit (at least one per page so the job always moves on)
        Dim satirYuk As Single = yaziFont.GetHeight(g) + 6 * k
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
                    HucreYaz(g, yazi, yaziFont, x, y, w, satirYuk, k)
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

    Private Function BaskiFontu(ByVal f As Font, ByVal k As Single) As Font
        If k = 1 Then Return f
        Return New Font(f.FontFamily, f.Size * 0.75F, f.Style, f.Unit)
    End Function

    ' Cell text at a point (Mono's PostScript printing drops text drawn into a rectangle): 2/100 inch
    ' (2 * k points in a print) inside the cell, centred in its height, shortened with "..." when
    ' wider than the cell.
    Private Sub HucreYaz(ByVal g As Graphics, ByVal yazi As String, ByVal f As Font, ByVal x As Single, ByVal y As Single, ByVal w As Single, ByVal h As Single, ByVal k As Single)
        If g.MeasureString(yazi, f).Width > w - 4 * k Then
            Do While yazi <> "" AndAlso g.MeasureString(yazi & "...", f).Width > w - 4 * k
                yazi = yazi.Substring(0, yazi.Length - 1)
            Loop
            yazi &= "..."
        End If
        g.DrawString(yazi, f, Brushes.Black, x + 2 * k, y + (h - f.GetHeight(g)) / 2)
    End Sub

End Class
