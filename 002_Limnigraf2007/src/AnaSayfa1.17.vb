Imports System.Drawing.Printing

Partial Public Class AnaSayfa1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sends the list straight to the printer chosen in the dialog; nothing is printed when
    ''' SetupThePrinting returns False.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        If SetupThePrinting() Then
            MyPrintDocument.Print()
        End If
    End Sub
    ''' <summary>
    ''' Shows the print dialog and, on OK, points MyPrintDocument at the chosen printer and builds a
    ''' new grid printer for GSMListe; on cancel it returns False so the caller skips printing.
    ''' </summary>
    Private Function SetupThePrinting() As Boolean
        Dim MyPrintDialog As PrintDialog = New PrintDialog()
        MyPrintDialog.AllowCurrentPage = False
        MyPrintDialog.AllowPrintToFile = False
        MyPrintDialog.AllowSelection = False
        MyPrintDialog.AllowSomePages = True
        MyPrintDialog.PrintToFile = False
        MyPrintDialog.ShowHelp = False
        MyPrintDialog.ShowNetwork = False

        If MyPrintDialog.ShowDialog() <> DialogResult.OK Then
            Return False
        End If

        MyPrintDocument.DocumentName = "İstasyon Listesi"
        MyPrintDocument.PrinterSettings = MyPrintDialog.PrinterSettings
        MyPrintDocument.DefaultPageSettings = MyPrintDialog.PrinterSettings.DefaultPageSettings
        ' Margins are in hundredths of an inch, so 40 leaves 0.4 inch on each side.
        MyPrintDocument.DefaultPageSettings.Margins = New Margins(40, 40, 40, 40)
        MyPrintDocument.DefaultPageSettings.Landscape = True

        ' Prints the list centred, under the title in bold 15-point red Tahoma, with page numbers.
        MyDataGridViewPrinter = New cDataGridViewPrinter(GSMListe, MyPrintDocument, True, True, "İstasyon Listesi", New Font("Tahoma", 15, FontStyle.Bold, GraphicsUnit.Point), Color.Red, True)

        Return True

    End Function

    ''' <summary>
    ''' Runs once per page; DrawDataGridView keeps the next row between calls, so setting
    ''' HasMorePages brings another call for the rows still left.
    ''' </summary>
    Private Sub MyPrintDocument_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles MyPrintDocument.PrintPage
        Try
            Dim more As Boolean = MyDataGridViewPrinter.DrawDataGridView(e)
            If more Then e.HasMorePages = True
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnPrintPreview_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrintPreview.Click
        If SetupThePrinting() Then
            Me.PrintPreviewDialog1.Document = MyPrintDocument
            Me.PrintPreviewDialog1.ShowDialog()
        End If
    End Sub

End Class
