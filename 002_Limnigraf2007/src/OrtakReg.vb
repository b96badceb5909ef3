''' <summary>
''' Holds 2001 strings, indexed zero through 2000, in one array.
''' </summary>
Public Class OrtakReg
    Friend RDecveri(0 To 2000) As String
 
End Class
