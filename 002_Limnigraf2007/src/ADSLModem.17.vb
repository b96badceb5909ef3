' Builds the Dosyaveri record of three-character fields from the values already held in DecVeri. A
' fixed header fills the first slots. DecVeri values are then copied across in index runs and
' left-padded with zeros, so one- or two-character values become three characters. The shared
' field Dosyaheceadedi is the write cursor, and VRingKaydet and VDataKaydet are called between the
' first and second halves of the copy.
Partial Public Class ADSLModem
    Inherits System.Windows.Forms.Form

#Region "GSM ADSL VERİLERİ DOSYAYA YAZMAK İÇİN DÜZENLEME"
    Sub DosyaVeriDeger()
        Dosyaveri(0) = "VER4"
        Dosyaveri(1) = "000"
        ' Only the first three characters of DecVeri(5) are kept, so "12345" becomes "123".
        Dosyaveri(2) = Mid(DecVeri(5), 1, 3)
        Dosyaveri(3) = "001"

        Dosyaveri(4) = "000"
        Dosyaveri(5) = "000"
        Dosyaveri(6) = "000"
        Dosyaveri(7) = "000"
        Dosyaveri(8) = "000"
        ' Pads DecVeri(7) to three characters, e.g. "5" becomes "005". A value of any other
        ' length, including empty, leaves Dosyaveri(9) with whatever it held before.
        If Len(DecVeri(7)) = 1 Then Dosyaveri(9) = "00" & DecVeri(7)
        If Len(DecVeri(7)) = 2 Then Dosyaveri(9) = "0" & DecVeri(7)
        If Len(DecVeri(7)) = 3 Then Dosyaveri(9) = DecVeri(7)

        Dim Sayac As Integer
        ' Dosyaheceadedi is the write position in Dosyaveri and Sayac the read position in
        ' DecVeri. Both advance together, so DecVeri(n) lands at Dosyaveri(n + 2).
        Dosyaheceadedi = 10
        Sayac = 8
        Dim Dosyadeseri1(4) As String


        Dim DosuDataSayisi As Integer
        Dim FFsayisi1 As Integer

        ' Twenty-six passes copy DecVeri(8) through DecVeri(33) into Dosyaveri(10) through
        ' Dosyaveri(35). Each value is stored raw first, so an empty value or one longer than
        ' three characters stays as it is.
        For FFsayisi1 = 0 To 25 Step 1
            Dosyaveri(Dosyaheceadedi) = DecVeri(Sayac)
            Dosyadeseri1(0) = Dosyaveri(Dosyaheceadedi)
            DosuDataSayisi = Len(Dosyaveri(Dosyaheceadedi))
            If (DosuDataSayisi = 3) Then Dosyaveri(Dosyaheceadedi) = Mid(Dosyadeseri1(0), 1, 3)
            If (DosuDataSayisi = 2) Then Dosyaveri(Dosyaheceadedi) = "0" & Mid(Dosyadeseri1(0), 1, 2)
            ' For example "7" has length 1 and becomes "007".
            If (DosuDataSayisi = 1) Then Dosyaveri(Dosyaheceadedi) = "00" & Mid(Dosyadeseri1(0), 1, 1)
            Sayac = Sayac + 1
            Dosyaheceadedi = Dosyaheceadedi + 1
        Next FFsayisi1
        ' This method does not write Dosyaveri(36) through Dosyaveri(95). These calls run after
        ' the first run and before the rest.
        VRingKaydet()

        VDataKaydet()

        ' Same padding rule as field 9, keeping the offset of two: DecVeri(94) to DecVeri(105) go
        ' to Dosyaveri(96) to Dosyaveri(107).
        If Len(DecVeri(94)) = 1 Then Dosyaveri(96) = "00" & DecVeri(94)
        If Len(DecVeri(94)) = 2 Then Dosyaveri(96) = "0" & DecVeri(94)
        If Len(DecVeri(94)) = 3 Then Dosyaveri(96) = DecVeri(94)

        If Len(DecVeri(95)) = 1 Then Dosyaveri(97) = "00" & DecVeri(95)
        If Len(DecVeri(95)) = 2 Then Dosyaveri(97) = "0" & DecVeri(95)
        If Len(DecVeri(95)) = 3 Then Dosyaveri(97) = DecVeri(95)

        If Len(DecVeri(96)) = 1 Then Dosyaveri(98) = "00" & DecVeri(96)
        If Len(DecVeri(96)) = 2 Then Dosyaveri(98) = "0" & DecVeri(96)
        If Len(DecVeri(96)) = 3 Then Dosyaveri(98) = DecVeri(96)

        If Len(DecVeri(97)) = 1 Then Dosyaveri(99) = "00" & DecVeri(97)
        If Len(DecVeri(97)) = 2 Then Dosyaveri(99) = "0" & DecVeri(97)
        If Len(DecVeri(97)) = 3 Then Dosyaveri(99) = DecVeri(97)

        If Len(DecVeri(98)) = 1 Then Dosyaveri(100) = "00" & DecVeri(98)
        If Len(DecVeri(98)) = 2 Then Dosyaveri(100) = "0" & DecVeri(98)
        If Len(DecVeri(98)) = 3 Then Dosyaveri(100) = DecVeri(98)

        If Len(DecVeri(99)) = 1 Then Dosyaveri(101) = "00" & DecVeri(99)
        If Len(DecVeri(99)) = 2 Then Dosyaveri(101) = "0" & DecVeri(99)
        If Len(DecVeri(99)) = 3 Then Dosyaveri(101) = DecVeri(99)

        If Len(DecVeri(100)) = 1 Then Dosyaveri(102) = "00" & DecVeri(100)
        If Len(DecVeri(100)) = 2 Then Dosyaveri(102) = "0" & DecVeri(100)
        If Len(DecVeri(100)) = 3 Then Dosyaveri(102) = DecVeri(100)

        If Len(DecVeri(101)) = 1 Then Dosyaveri(103) = "00" & DecVeri(101)
        If Len(DecVeri(101)) = 2 Then Dosyaveri(103) = "0" & DecVeri(101)
        If Len(DecVeri(101)) = 3 Then Dosyaveri(103) = DecVeri(101)

        If Len(DecVeri(102)) = 1 Then Dosyaveri(104) = "00" & DecVeri(102)
        If Len(DecVeri(102)) = 2 Then Dosyaveri(104) = "0" & DecVeri(102)
        If Len(DecVeri(102)) = 3 Then Dosyaveri(104) = DecVeri(102)

        If Len(DecVeri(103)) = 1 Then Dosyaveri(105) = "00" & DecVeri(103)
        If Len(DecVeri(103)) = 2 Then Dosyaveri(105) = "0" & DecVeri(103)
        If Len(DecVeri(103)) = 3 Then Dosyaveri(105) = DecVeri(103)


        If Len(DecVeri(104)) = 1 Then Dosyaveri(106) = "00" & DecVeri(104)
        If Len(DecVeri(104)) = 2 Then Dosyaveri(106) = "0" & DecVeri(104)
        If Len(DecVeri(104)) = 3 Then Dosyaveri(106) = DecVeri(104)


        If Len(DecVeri(105)) = 1 Then Dosyaveri(107) = "00" & DecVeri(105)
        If Len(DecVeri(105)) = 2 Then Dosyaveri(107) = "0" & DecVeri(105)
        If Len(DecVeri(105)) = 3 Then Dosyaveri(107) = DecVeri(105)

        Dosyaheceadedi = 108
        Sayac = 106
        Dim FFsayisi As Integer
        ' Sixty-seven passes fill Dosyaveri(108) through Dosyaveri(174) from DecVeri(106) through
        ' DecVeri(172), leaving Dosyaheceadedi at 175 when the method returns.
        For FFsayisi = 0 To 66 Step 1
            Dosyaveri(Dosyaheceadedi) = DecVeri(Sayac)
            Dosyadeseri1(0) = Dosyaveri(Dosyaheceadedi)
            DosuDataSayisi = Len(Dosyaveri(Dosyaheceadedi))
            If (DosuDataSayisi = 3) Then Dosyaveri(Dosyaheceadedi) = Dosyadeseri1(0)
            If (DosuDataSayisi = 2) Then Dosyaveri(Dosyaheceadedi) = "0" & Dosyadeseri1(0)
            If (DosuDataSayisi = 1) Then Dosyaveri(Dosyaheceadedi) = "00" & Dosyadeseri1(0)
            Sayac = Sayac + 1
            Dosyaheceadedi = Dosyaheceadedi + 1
        Next FFsayisi

    End Sub
#End Region

End Class
