Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Reflection
Imports Microsoft.Win32
Imports Limnigraf2007.My

''' <summary>
''' AnaSayfa1's station phone list (GSMListe, modem mode) printed through cDataGridViewPrinter.
''' </summary>
Public Class YazdirTestleri

    <Fact>
    Public Sub Onizleme_UzunListeIkiSayfa()
        ' As "Line veya GSM Modem" opens it, with no port and no list kept (closing it saves the
        ' list).
        Registry.CurrentUser.DeleteValue("PortNo", False)
        IO.File.Delete("C:\Rendadex Data\Lim Liste.txt")
        MyProject.Forms.Iletisim.SecimYap = "Modem"
        Using mesaj As New Mesajlar()
            Dim f As New AnaSayfa1()
            f.Show()
            Dim liste As DataGridView = f.Controls.Find("GSMListe", True)(0)
            For i = 1 To 50
                liste.Rows.Add(i, "İstasyon " & i)
            Next
            ' The print dialog is answered OK and the preview closed as soon as they show.
            Dim zaman As New Timer With {.Interval = 300}
            AddHandler zaman.Tick, Sub()
                                       For Each d As Form In New List(Of Form)(Application.OpenForms.Cast(Of Form))
                                           If d.Visible AndAlso (TypeOf d Is PrintPreviewDialog OrElse d.GetType().Name = "DialogForm") Then d.DialogResult = DialogResult.OK
                                       Next
                                   End Sub
            zaman.Start()
            f.btnPrintPreview.PerformClick()
            zaman.Stop()
            ' Without a printer Mono's Print stops before the first page (PaperSize throws), so the
            ' document given to the preview is run as Print runs it: BeginPrint, then PrintPage
            ' while a further page is asked for.
            Dim belge As PrintDocument = f.PrintPreviewDialog1.Document
            Dim cagir = Sub(ad As String, e As EventArgs) GetType(PrintDocument).GetMethod(ad, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(belge, {e})
            cagir("OnBeginPrint", New PrintEventArgs())
            Dim sayfalar As New List(Of Boolean)
            Dim sayfa As PrintPageEventArgs
            Do
                sayfa = New PrintPageEventArgs(Graphics.FromImage(New Bitmap(1169, 827)), New Rectangle(40, 40, 1089, 747), New Rectangle(0, 0, 1169, 827), Nothing)
                cagir("OnPrintPage", sayfa)
                sayfalar.Add(sayfa.HasMorePages)
            Loop While sayfa.HasMorePages AndAlso sayfalar.Count < 5
            f.Close()
            ' The USB button leaves SecimYap as it is.
            MyProject.Forms.Iletisim.SecimYap = Nothing
            Assert.Equal({True, False}, sayfalar)
        End Using
    End Sub

End Class
