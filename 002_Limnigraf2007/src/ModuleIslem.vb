''' <summary>
''' Helpers shared by AnaSayfa1 and ADSLModem.
''' </summary>
Module ModuleIslem

    ''' <summary>
    ''' Returns only the value's lowest byte as "&amp;B" and eight bits; for example, 300 (hex 12C)
    ''' gives "&amp;B00101100". separate_bytes is never read.
    ''' </summary>
    Friend Function LongToBinary(ByVal long_value As Long, Optional ByVal separate_bytes As Boolean = True) As String
        ' LONG QUANTİTİES TO BİNARY CONVERTİON  FUNCTİON.

        Dim Temp As String
        Temp = long_value.ToString("X")

        ' Pads to 16 hex digits so the bit string is always 64 characters long.
        Temp = New String("0"c, 16 - Temp.Length) & Temp

        Dim result As String
        result = ""

        Dim i As Integer

        For i = 0 To 15

            Dim OctValue, mult, j As Integer
            Dim Digit As String

            OctValue = Integer.Parse(Temp.Substring(i, 1), Globalization.NumberStyles.HexNumber)
            ' Tests 8, 4, 2, 1 in turn, so each digit's bits come most significant first.
            mult = &H8
            Digit = ""

            For j = 0 To 3

                If (OctValue And mult) <> 0 Then
                    Digit &= "1"
                Else
                    Digit &= "0"
                End If

                mult \= 2

            Next j

            result &= Digit

        Next i
        ' Characters 57 to 64 are the last eight bits, the low byte.
        result = Mid(result, 57, 8)
        Return "&B" & result
    End Function

End Module
