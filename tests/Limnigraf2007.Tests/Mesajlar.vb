Imports System.Reflection

''' <summary>
''' Answers the program's message boxes while a test runs: each one that shows is closed with OK and
''' its text kept in Metinler.
''' </summary>
Friend Class Mesajlar
    Implements IDisposable

    Friend ReadOnly Metinler As New List(Of String)
    Private WithEvents Zaman As New Timer With {.Interval = 200}

    Friend Sub New()
        Zaman.Start()
    End Sub

    Private Sub Zaman_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Zaman.Tick
        For Each f As Form In New List(Of Form)(Application.OpenForms.Cast(Of Form))
            If f.GetType().Name = "MessageBoxForm" AndAlso f.Visible Then
                Metinler.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f)))
                f.DialogResult = DialogResult.OK
            End If
        Next
    End Sub

    Friend Sub Dispose() Implements IDisposable.Dispose
        Zaman.Stop()
    End Sub
End Class
