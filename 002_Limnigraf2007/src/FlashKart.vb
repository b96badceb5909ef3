''' <summary>
''' Moves a recorder's raw data files (basin3 + station5 + day3 "." yy "M", as VeriOku writes them)
''' from a flash card's folder into C:\Limdat.
''' </summary>
Public Class FlashKart

    ' Where the files are copied to (the folder DosyaOl also writes into).
    Friend HedefKlasor As String = "C:\Limdat"

    ''' <summary>True for an 11-digit name with a ??M extension, e.g. 00100015123.26M.</summary>
    Friend Function HamDosyaMi(ByVal dosyaAdi As String) As Boolean
        Dim ad As String = IO.Path.GetFileNameWithoutExtension(dosyaAdi)
        Dim uzanti As String = UCase(IO.Path.GetExtension(dosyaAdi))
        Return ad Like "###########" AndAlso uzanti Like ".??M"
    End Function

    ''' <summary>The raw data files of a folder (full paths, sorted); empty when the folder is missing.</summary>
    Friend Function HamDosyalar(ByVal klasor As String) As List(Of String)
        Dim liste As New List(Of String)
        If Trim(klasor) = "" OrElse Not IO.Directory.Exists(klasor) Then Return liste
        For Each dosya As String In IO.Directory.GetFiles(klasor)
            If HamDosyaMi(IO.Path.GetFileName(dosya)) Then liste.Add(dosya)
        Next
        liste.Sort()
        Return liste
    End Function

    ''' <summary>Lists the folder's raw files in DosyaListe, tells the result in LblDurum and returns
    ''' their count (-1 when the folder is not there).</summary>
    Friend Function KlasorListele(ByVal klasor As String) As Integer
        DosyaListe.Items.Clear()
        If Trim(klasor) = "" Then
            LblDurum.Text = "Lütfen flash kartın klasörünü seçin."
            Return -1
        End If
        If Not IO.Directory.Exists(klasor) Then
            LblDurum.Text = "Klasör bulunamadı: " & klasor
            Return -1
        End If
        Dim dosyalar As List(Of String) = HamDosyalar(klasor)
        For Each dosya As String In dosyalar
            DosyaListe.Items.Add(IO.Path.GetFileName(dosya))
        Next
        If dosyalar.Count = 0 Then
            LblDurum.Text = "Bu klasörde limnigraf veri dosyası yok."
        Else
            LblDurum.Text = dosyalar.Count & " veri dosyası bulundu."
        End If
        Return dosyalar.Count
    End Function

    ''' <summary>Copies the folder's raw files into HedefKlasor (created if missing, files overwritten)
    ''' and returns the names copied.</summary>
    Friend Function DosyalariAktar(ByVal klasor As String) As List(Of String)
        Dim aktarilan As New List(Of String)
        Dim dosyalar As List(Of String) = HamDosyalar(klasor)
        If dosyalar.Count = 0 Then Return aktarilan
        IO.Directory.CreateDirectory(HedefKlasor)
        For Each dosya As String In dosyalar
            Dim ad As String = IO.Path.GetFileName(dosya)
            IO.File.Copy(dosya, HedefKlasor & "\" & ad, True)
            aktarilan.Add(ad)
        Next
        LblDurum.Text = aktarilan.Count & " dosya " & HedefKlasor & " klasörüne aktarıldı."
        Return aktarilan
    End Function

    Private Sub Gozat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Gozat.Click
        If IO.Directory.Exists(TxtKlasor.Text) Then FolderBrowserDialog1.SelectedPath = TxtKlasor.Text
        If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
            TxtKlasor.Text = FolderBrowserDialog1.SelectedPath
            KlasorListele(TxtKlasor.Text)
        End If
    End Sub

    Private Sub TxtKlasor_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtKlasor.KeyDown
        ' A typed path is listed with Enter.
        If e.KeyCode = Keys.Enter Then
            KlasorListele(TxtKlasor.Text)
            e.SuppressKeyPress = True
        End If
    End Sub

    Private Sub Aktar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Aktar.Click
        If KlasorListele(TxtKlasor.Text) <= 0 Then
            MsgBox(LblDurum.Text, MsgBoxStyle.Exclamation, "Flash Kart")
            Exit Sub
        End If
        Try
            Dim aktarilan As List(Of String) = DosyalariAktar(TxtKlasor.Text)
            MsgBox(LblDurum.Text & vbCrLf & vbCrLf & String.Join(vbCrLf, aktarilan.ToArray()), MsgBoxStyle.Information, "Flash Kart")
        Catch ex As Exception
            LblDurum.Text = "Aktarım hatası: " & ex.Message
            MsgBox(LblDurum.Text, MsgBoxStyle.Critical, "Flash Kart")
        End Try
    End Sub

End Class
