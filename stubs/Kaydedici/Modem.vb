' Modem.vb - A STAND-IN FOR A RECORDER DEVICE's GSM MODEM (Hayes AT commands) on the serial line.
' Not part of Limnigraf2007. Echo on, verbose answers ("\r\nOK\r\n"), so "AT\r" is answered
' "AT\r\r\nOK\r\n" (O, K at bytes 5-6, where ReadTime_Tick looks for a modem).
'   AT, AT+CFUN=.., other AT..  -> OK
'   AT+CPIN=<pin>   -> OK when it is the SIM PIN, else ERROR
'   ATD<number>     -> CONNECT 9600, then the recorder protocol passes through (ERROR while the SIM
'                      still wants its PIN)
'   "+++"           -> back to command mode, OK;  ATH -> OK (hung up)
'   ATA             -> answers a ringing call: CONNECT 9600
' When the recorder raises an alarm (its readings cross a limit, or the alarm flag file appears) the
' modem rings the PC: "\r\nRING\r\n" every 3 s, up to 10 times, until ATA.
Imports System.Text

Public Class Modem
    Private ReadOnly cihaz As Cihaz
    Private ReadOnly yaz As Action(Of Byte())
    Private ReadOnly kaydedici As Protokol
    Public Log As Action(Of String) = Sub(s) Return

    Private ReadOnly simPin As String
    Private simHazir As Boolean
    Private bagli As Boolean = False          ' a call is up
    Private veriKipi As Boolean = False       ' bytes go to the recorder
    Private ReadOnly satir As New StringBuilder
    Private artiSayisi As Integer = 0         ' "+" bytes held back in data mode

    Private zilSayisi As Integer = 0          ' RINGs left to send
    Private sonZil As DateTime = DateTime.MinValue
    Private duyurulanAlarm As Integer = 0     ' alarm bits already rung for
    Private sonAlarmBakisi As DateTime = DateTime.MinValue

    Public Sub New(c As Cihaz, yaz As Action(Of Byte()), pin As String, pinIstenir As Boolean, blokBoyu As Integer)
        cihaz = c
        Me.yaz = yaz
        simPin = pin
        simHazir = Not pinIstenir
        kaydedici = New Protokol(c, AddressOf KaydediciYazar) With {.BlokBoyu = blokBoyu}
        duyurulanAlarm = c.AlarmBitleri()   ' alarms already standing at start do not ring
        If c.ZorlaAlarm <> 0 Then duyurulanAlarm = duyurulanAlarm And Not c.ZorlaAlarm
    End Sub

    Public Sub LogAyarla(l As Action(Of String))
        Log = l
        kaydedici.Log = l
    End Sub

    Private Sub KaydediciYazar(b As Byte())
        If bagli AndAlso veriKipi Then yaz(b)
    End Sub

    Private Sub Gonder(s As String)
        Log("-> " & s.Replace(vbCr, "\r").Replace(vbLf, "\n"))
        yaz(Encoding.ASCII.GetBytes(s))
    End Sub

    Private Shared Function Sonuc(s As String) As String
        Return vbCrLf & s & vbCrLf
    End Function

    Public Sub Besle(b As Byte)
        If veriKipi Then
            If b = AscW("+"c) Then
                artiSayisi += 1
                If artiSayisi = 3 Then
                    artiSayisi = 0
                    veriKipi = False
                    satir.Clear()
                    Log("<- +++")
                    Gonder(Sonuc("OK"))
                End If
                Return
            End If
            For i = 1 To artiSayisi
                kaydedici.Besle(AscW("+"c))
            Next
            artiSayisi = 0
            kaydedici.Besle(b)
            Return
        End If
        ' command mode
        If b = 13 Then
            Komut(satir.ToString())
            satir.Clear()
        ElseIf b = 10 Then
            ' ignored
        ElseIf b = 8 Then
            If satir.Length > 0 Then satir.Length -= 1
        Else
            satir.Append(ChrW(b))
        End If
    End Sub

    Private Sub Komut(metin As String)
        Dim yankiMetni = metin & vbCr
        Dim i = metin.ToUpperInvariant().IndexOf("AT")
        If i < 0 Then
            Gonder(yankiMetni)
            Return
        End If
        Dim k = metin.Substring(i + 2).Trim()
        Dim ku = k.ToUpperInvariant()
        Log("<- AT" & k)
        Dim cevap As String
        If ku.StartsWith("+CPIN=") Then
            Dim verilen = k.Substring(6).Trim().Trim(""""c)
            If verilen = simPin Then
                simHazir = True
                cevap = Sonuc("OK")
            Else
                cevap = Sonuc("ERROR")
            End If
        ElseIf ku.StartsWith("D") Then
            If Not simHazir Then
                cevap = Sonuc("ERROR")
            Else
                Threading.Thread.Sleep(500)
                cevap = Sonuc("CONNECT 9600")
                Baglan()
            End If
        ElseIf ku = "A" Then
            If zilSayisi > 0 OrElse (DateTime.Now - sonZil).TotalSeconds < 10 Then
                cevap = Sonuc("CONNECT 9600")
                Baglan()
            Else
                cevap = Sonuc("NO CARRIER")
            End If
        ElseIf ku.StartsWith("H") Then
            bagli = False
            veriKipi = False
            cevap = Sonuc("OK")
        Else
            cevap = Sonuc("OK")
        End If
        Gonder(yankiMetni & cevap)
    End Sub

    Private Sub Baglan()
        bagli = True
        veriKipi = True
        zilSayisi = 0
        artiSayisi = 0
    End Sub

    ' Called every 50 ms or so.
    Public Sub Tik(alarmDosyasi As String)
        kaydedici.Tik()
        If (DateTime.Now - sonAlarmBakisi).TotalSeconds >= 2 Then
            sonAlarmBakisi = DateTime.Now
            AlarmDosyasinaBak(cihaz, alarmDosyasi, Log)
            Dim bitler = cihaz.AlarmBitleri()
            If (bitler And Not duyurulanAlarm) <> 0 AndAlso simHazir AndAlso Not bagli Then
                Log("   alarm " & bitler.ToString("X2") & ": ringing the PC")
                zilSayisi = 10
                cihaz.ZilCaldi()
            End If
            duyurulanAlarm = bitler
        End If
        If zilSayisi > 0 AndAlso Not bagli AndAlso (DateTime.Now - sonZil).TotalSeconds >= 3 Then
            zilSayisi -= 1
            sonZil = DateTime.Now
            Gonder(Sonuc("RING"))
        End If
    End Sub

    ' The flag file asks for an alarm: its letters H (upper), L (lower), R (fast), B (battery); an
    ' empty file means H. The file is removed once read.
    Public Shared Sub AlarmDosyasinaBak(c As Cihaz, yol As String, log As Action(Of String))
        If String.IsNullOrEmpty(yol) OrElse Not IO.File.Exists(yol) Then Return
        Dim metin = ""
        Try
            metin = IO.File.ReadAllText(yol)
            IO.File.Delete(yol)
        Catch ex As IO.IOException
            Return
        End Try
        Dim bitler = Cihaz.AlarmHarfleri(metin)
        If bitler = 0 Then bitler = &H80
        c.ZorlaAlarm = c.ZorlaAlarm Or bitler
        log("   alarm flag file: " & bitler.ToString("X2"))
    End Sub
End Class
