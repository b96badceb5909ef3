' Protokol.vb - A STAND-IN FOR A RECORDER DEVICE: the recorder's side of the request protocol.
' Not part of Limnigraf2007. It is fed the bytes the program sends (one at a time, as they come)
' and answers each request with one whole write, as the program reads a reply as one chunk.
'
'   wake "A", "1", "C", "T", "R", "D" (alone) -> "IA"
'   "T4" / "TA"            -> "IS" settings frame, "Is" after a reset (or "IND" for a new device);
'                             the program acks "CA"
'   "D" + byte             -> download header "ID" + that settings frame ("IDIS.." or "IDIs.."),
'                             then one block ("D", count lo, hi, bytes) after each "CA", then the
'                             end marker "D" 00 00
'   "S" 00                 -> "IS" (exactly 2 bytes); password hi, lo -> "CA" / "IN";
'                             then "D" 1E + 30 bytes (Limnigrafkur) -> "CA" ("IS" frames again)
'   "p1"                   -> "Ip"; old password -> "CA" / "IN"; "D" 07 + 7 bytes -> "CA"
'   "r3"                   -> "Ir"; password -> "CA" (memory cleared, "Is" frames) / "IN"
'   "RH" / "RL" / "RR"     -> that alarm is cleared, "CA"
' "C", "T", "R" and "D" both wake the recorder and start two-byte requests ("CA" is the program's
' acknowledgement), so a lone one is taken as a wake only when no second byte follows soon.
Imports System.Collections.Generic

Public Class Protokol
    Private Enum Asama
        Bos             ' waiting for a request
        IkinciBayt      ' got C, T, R, D, S, p or r; waiting for the second byte
        SifreS          ' "S" 00: the two password bytes
        AyarCercevesi   ' after the password: 44 1E + 30 bytes
        SifreP          ' "p1": the old password
        SifreCercevesi  ' after the old password: 44 07 + 7 bytes
        SifreR          ' "r3": the password
    End Enum

    Public Const BeklemeMs As Integer = 300      ' how long a lone C/T/R/D waits for a second byte
    Public Const CerceveZamanAsimiMs As Integer = 5000

    Private ReadOnly cihaz As Cihaz
    Private ReadOnly gonder As Action(Of Byte())
    Public Log As Action(Of String) = Sub(s) Return
    Public BlokBoyu As Integer = 128

    Private durum As Asama = Asama.Bos
    Private ilkBayt As Byte
    Private ReadOnly birikim As New List(Of Byte)
    Private sonBaytZamani As DateTime = DateTime.Now
    Private bloklar As List(Of Byte()) = Nothing   ' a download in progress: the next "CA" gets the next block
    Private blokSira As Integer

    Public Sub New(c As Cihaz, gonder As Action(Of Byte()))
        cihaz = c
        Me.gonder = gonder
    End Sub

    Private Sub Yanit(b As Byte())
        Log("-> " & Onizleme(b))
        gonder(b)
    End Sub

    Private Sub Yanit(s As String)
        Yanit(Text.Encoding.ASCII.GetBytes(s))
    End Sub

    Public Shared Function Onizleme(b As Byte()) As String
        Dim n = Math.Min(b.Length, 12)
        Dim s As New Text.StringBuilder
        For i = 0 To n - 1
            s.Append(b(i).ToString("X2")).Append(" "c)
        Next
        If b.Length > n Then s.Append("... ")
        s.Append("(").Append(b.Length).Append(" bayt")
        If b.Length <= 4 Then
            s.Append(" """)
            For Each x In b
                s.Append(If(x >= 32 AndAlso x < 127, ChrW(x), "."c))
            Next
            s.Append("""")
        End If
        Return s.Append(")").ToString()
    End Function

    ' Called often (every 50 ms or so): a lone wake byte becomes a wake once no second byte came,
    ' and a half-received frame is dropped after a while.
    Public Sub Tik()
        Dim gecen = (DateTime.Now - sonBaytZamani).TotalMilliseconds
        If durum = Asama.IkinciBayt AndAlso gecen >= BeklemeMs Then
            durum = Asama.Bos
            If ilkBayt = AscW("S"c) OrElse ilkBayt = AscW("p"c) OrElse ilkBayt = AscW("r"c) Then
                Log("   '" & ChrW(ilkBayt) & "' alone: ignored")
            Else
                Log("<- '" & ChrW(ilkBayt) & "' (alone: a wake)")
                Uyan()
            End If
        ElseIf (durum = Asama.SifreS OrElse durum = Asama.AyarCercevesi OrElse durum = Asama.SifreP OrElse
                durum = Asama.SifreCercevesi OrElse durum = Asama.SifreR) AndAlso gecen >= CerceveZamanAsimiMs Then
            Log("   timed out waiting in " & durum.ToString())
            durum = Asama.Bos
            birikim.Clear()
        End If
    End Sub

    Public Sub Besle(b As Byte)
        sonBaytZamani = DateTime.Now
        Select Case durum
            Case Asama.Bos
                Istek(b)
            Case Asama.IkinciBayt
                durum = Asama.Bos
                IkiBaytlik(ilkBayt, b)
            Case Asama.SifreS, Asama.SifreP, Asama.SifreR
                birikim.Add(b)
                If birikim.Count = 2 Then SifreGeldi()
            Case Asama.AyarCercevesi, Asama.SifreCercevesi
                Dim ikinci = If(durum = Asama.AyarCercevesi, CByte(&H1E), CByte(7))
                Dim boy = If(durum = Asama.AyarCercevesi, 32, 9)
                If (birikim.Count = 0 AndAlso b <> AscW("D"c)) OrElse (birikim.Count = 1 AndAlso b <> ikinci) Then
                    ' not the frame that was due: take it as a new request
                    Log("   expected frame did not come")
                    durum = Asama.Bos
                    birikim.Clear()
                    Istek(b)
                    Return
                End If
                birikim.Add(b)
                If birikim.Count = boy Then CerceveGeldi()
        End Select
    End Sub

    ' The first byte of a request.
    Private Sub Istek(b As Byte)
        Select Case ChrW(b)
            Case "A"c, "1"c
                Log("<- '" & ChrW(b) & "'")
                Uyan()
            Case "C"c, "T"c, "R"c, "D"c, "S"c, "p"c, "r"c
                ilkBayt = b
                durum = Asama.IkinciBayt
            Case ControlChars.Cr, ControlChars.Lf
                ' the GPRS connection opens with a carriage return
            Case Else
                Log("<- " & b.ToString("X2") & " ignored")
        End Select
    End Sub

    ' A wake: any download in progress is given up.
    Private Sub Uyan()
        If bloklar IsNot Nothing Then IndirmeBitir(False)
        Yanit("IA")
    End Sub

    Private Sub IkiBaytlik(a As Byte, b As Byte)
        Log("<- " & Onizleme(New Byte() {a, b}))
        If bloklar IsNot Nothing AndAlso Not (a = AscW("C"c) AndAlso b = AscW("A"c)) Then IndirmeBitir(False)
        Select Case ChrW(a)
            Case "C"c
                If b = AscW("A"c) Then                ' the program's acknowledgement
                    If bloklar IsNot Nothing Then IndirmeCA()
                    Return
                End If
                Uyan() : Istek(b)
            Case "T"c
                If b = AscW("4"c) OrElse b = AscW("A"c) Then
                    Yanit(If(cihaz.Yeni, cihaz.YeniCihazCercevesi(), cihaz.AyarCercevesi(cihaz.Hafiza().Length)))
                Else
                    Uyan() : Istek(b)
                End If
            Case "R"c
                If b = AscW("H"c) OrElse b = AscW("L"c) OrElse b = AscW("R"c) Then
                    cihaz.AlarmSifirla(ChrW(b))
                    Yanit("CA")
                Else
                    Uyan() : Istek(b)
                End If
            Case "D"c
                IndirmeBasla()
            Case "S"c
                If b = 0 Then
                    Yanit("IS")
                    birikim.Clear() : durum = Asama.SifreS
                Else
                    Istek(b)
                End If
            Case "p"c
                If b = AscW("1"c) Then
                    Yanit("Ip")
                    birikim.Clear() : durum = Asama.SifreP
                Else
                    Istek(b)
                End If
            Case "r"c
                If b = AscW("3"c) Then
                    Yanit("Ir")
                    birikim.Clear() : durum = Asama.SifreR
                Else
                    Istek(b)
                End If
        End Select
    End Sub

    ' Passwords come high byte first: 1923 = 0x783 -> 07 83.
    Private Sub SifreGeldi()
        Dim verilen = CInt(birikim(0)) * 256 + birikim(1)
        Dim dogru = (verilen = cihaz.Sifre)
        Log("<- password " & verilen & If(dogru, " (right)", " (wrong)"))
        Dim onceki = durum
        birikim.Clear()
        durum = Asama.Bos
        If Not dogru Then
            Yanit("IN")
            Return
        End If
        Select Case onceki
            Case Asama.SifreS : durum = Asama.AyarCercevesi
            Case Asama.SifreP : durum = Asama.SifreCercevesi
            Case Asama.SifreR : cihaz.HafizaSil()
        End Select
        Yanit("CA")
    End Sub

    Private Sub CerceveGeldi()
        Dim c = birikim.ToArray()
        Log("<- " & Onizleme(c))
        If durum = Asama.AyarCercevesi Then cihaz.AyarCercevesiAl(c) Else cihaz.SifreCercevesiAl(c)
        birikim.Clear()
        durum = Asama.Bos
        Yanit("CA")
    End Sub

    ' ---- download ----

    Private Sub IndirmeBasla()
        Dim hafiza = cihaz.Hafiza()
        bloklar = New List(Of Byte())
        For i = 0 To hafiza.Length - 1 Step BlokBoyu
            Dim n = Math.Min(BlokBoyu, hafiza.Length - i)
            Dim blok(n + 2) As Byte
            blok(0) = AscW("D"c) : blok(1) = CByte(n And &HFF) : blok(2) = CByte(n >> 8)
            Array.Copy(hafiza, i, blok, 3, n)
            bloklar.Add(blok)
        Next
        bloklar.Add(New Byte() {AscW("D"c), 0, 0})    ' end marker
        blokSira = 0
        Log("   download: " & hafiza.Length & " bytes in " & (bloklar.Count - 1) & " blocks")
        Yanit(cihaz.IndirmeBasligi(hafiza.Length))
    End Sub

    ' A "CA" during a download: send the next block, or finish after the end marker's "CA".
    Private Sub IndirmeCA()
        If blokSira >= bloklar.Count Then
            IndirmeBitir(True)
            Return
        End If
        Dim blok = bloklar(blokSira)
        blokSira += 1
        Yanit(blok)
    End Sub

    Private Sub IndirmeBitir(tamam As Boolean)
        If tamam Then
            cihaz.AktarimOldu()
            Log("   download done")
        Else
            Log("   download broken off")
        End If
        bloklar = Nothing
    End Sub
End Class
