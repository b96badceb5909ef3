' Copies groups of values from DecVeri into Dosyaveri as zero-padded three-character text,
' reversing the first three of each group and putting "000" in the fourth slot. Both arrays are
' shared class state, and each pass moves the source and target windows forward by six.
Imports System.runtime.InteropServices

Partial Public Class AnaSayfa1

    Inherits System.Windows.Forms.Form

    Private Sub DataKaydet()
        Dim i, j, k As Integer
        j = 0
        i = 0
        k = 0
        ' Because k also rises by one inside the body, the passes run with k = 0, 2, 4, 6, 8, so
        ' five groups are written, the last ending at target index 98.
        For k = 0 To 9 Step 1

            ' A value of length 1 or 2 gets leading zeros, for example "7" becomes "007"; any
            ' other length leaves the target slot unchanged.
            If Len(DecVeri(0 + j + 69)) = 1 Then Dosyaveri(i + 69) = "00" & (DecVeri(0 + j + 69))
            If Len(DecVeri(0 + j + 69)) = 2 Then Dosyaveri(i + 69) = "0" & (DecVeri(0 + j + 69))
            If Len(DecVeri(0 + j + 69)) = 3 Then Dosyaveri(i + 69) = (DecVeri(0 + j + 69))
            If Len(DecVeri(0 + j + 68)) = 1 Then Dosyaveri(i + 70) = "00" & (DecVeri(0 + j + 68))
            If Len(DecVeri(0 + j + 68)) = 2 Then Dosyaveri(i + 70) = "0" & (DecVeri(0 + j + 68))
            If Len(DecVeri(0 + j + 68)) = 3 Then Dosyaveri(i + 70) = (DecVeri(0 + j + 68))
            If Len(DecVeri(0 + j + 67)) = 1 Then Dosyaveri(i + 71) = "00" & (DecVeri(67 + j))
            If Len(DecVeri(0 + j + 67)) = 2 Then Dosyaveri(i + 71) = "0" & (DecVeri(0 + j + 67))
            If Len(DecVeri(0 + j + 67)) = 3 Then Dosyaveri(i + 71) = (DecVeri(0 + j + 67))
            ' Source index 70 of each group is never read; this slot always gets "000".
            Dosyaveri(72 + i) = "000"
            If Len(DecVeri(0 + j + 71)) = 1 Then Dosyaveri(i + 73) = "00" & (DecVeri(0 + j + 71))
            If Len(DecVeri(0 + j + 71)) = 2 Then Dosyaveri(i + 73) = "0" & (DecVeri(0 + j + 71))
            If Len(DecVeri(0 + j + 71)) = 3 Then Dosyaveri(i + 73) = (DecVeri(0 + j + 71))
            If Len(DecVeri(0 + j + 72)) = 1 Then Dosyaveri(i + 74) = "00" & (DecVeri(0 + j + 72))
            If Len(DecVeri(0 + j + 72)) = 2 Then Dosyaveri(i + 74) = "0" & (DecVeri(0 + j + 72))
            If Len(DecVeri(0 + j + 72)) = 3 Then Dosyaveri(i + 74) = (DecVeri(0 + j + 72))
            k = k + 1
            j = j + 6
            i = i + 6
        Next

    End Sub

End Class
