''' <summary>
''' Holds one 2001-element string array, indexes 0 through 2000.
''' </summary>
Public Class OrtakReg
    Friend RDecveri(2000) As String
End Class

Public Class OrtakVeri

End Class
