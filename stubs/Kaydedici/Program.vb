' Program.vb - A STAND-IN FOR A RECORDER DEVICE (limnigraf, water-level recorder) for Limnigraf2007.
' Not part of the program: a plain console stand-in, written from what the program sends and parses.
'
'   mono Kaydedici.exe seri  <device path> [options]   recorder on a serial line (a socat pty end)
'   mono Kaydedici.exe modem <device path> [options]   the same behind a Hayes/GSM modem
'   mono Kaydedici.exe tcp [options]                   a GPRS station for ADSLModem (TCP)
'
' Options:
'   --adres A          TCP address to listen on (default 127.0.0.1)
'   --port N           TCP port (default 80, the port ADSLModem connects to)
'   --pin P            the SIM PIN the modem asks for (default 1234)
'   --pin-yok          the SIM needs no PIN
'   --kurulum "yyyy-MM-dd HH:mm"   install time (default: 3 days before now, on the hour)
'   --saat "yyyy-MM-dd HH:mm"      device clock at start (default: the PC clock)
'   --alarm HLRB       force alarms: H upper (flood), L lower, R fast rise, B battery
'   --alarm-dosyasi F  when file F appears, its letters (as --alarm; empty = H) raise alarms and,
'                      in modem mode, the modem rings the PC; F is then removed
'   --yeni             a new device: the settings read is answered with "IND" until set up
'   --blok N           data block size in bytes (default 128, at most 1024)
'   --fark N           cm added to every reading (-300: all below the gauge zero, sent as 65536 + v)
Imports System.Collections.Generic
Imports System.Globalization
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

Module Program
    Private alarmDosyaYolu As String = Nothing

    Sub Log(s As String)
        Console.Error.WriteLine(DateTime.Now.ToString("HH:mm:ss.fff") & " " & s)
    End Sub

    Function Main(args As String()) As Integer
        If args.Length = 0 Then Return Kullanim()
        Dim kip = args(0).ToLowerInvariant()
        Dim yol As String = Nothing
        Dim adres = "127.0.0.1", port = 80, pin = "1234", pinIstenir = True, blok = 128
        Dim yeni = False, alarm = ""
        Dim kurulum As String = Nothing, saat As String = Nothing
        Dim i = 1
        If (kip = "seri" OrElse kip = "modem") Then
            If args.Length < 2 Then Return Kullanim()
            yol = args(1) : i = 2
        ElseIf kip <> "tcp" Then
            Return Kullanim()
        End If
        While i < args.Length
            Dim a = args(i)
            Dim deger = Function() As String
                            i += 1
                            If i >= args.Length Then Throw New ArgumentException(a & " needs a value")
                            Return args(i)
                        End Function
            Select Case a
                Case "--adres" : adres = deger()
                Case "--port" : port = CInt(deger())
                Case "--pin" : pin = deger()
                Case "--pin-yok" : pinIstenir = False
                Case "--kurulum" : kurulum = deger()
                Case "--saat" : saat = deger()
                Case "--alarm" : alarm = deger()
                Case "--alarm-dosyasi" : alarmDosyaYolu = deger()
                Case "--yeni" : yeni = True
                Case "--blok" : blok = Math.Max(1, Math.Min(1024, CInt(deger())))
                Case "--fark" : Cihaz.Fark = CInt(deger())
                Case Else
                    Console.Error.WriteLine("unknown option: " & a)
                    Return Kullanim()
            End Select
            i += 1
        End While

        ' Built-in defaults, then the arguments.
        Dim c As New Cihaz With {.Yeni = yeni}
        If saat IsNot Nothing Then c.SaatFarki = Zaman(saat) - DateTime.Now
        If kurulum IsNot Nothing Then
            c.Kurulum = Zaman(kurulum)
            c.Bekleme = If(c.Kurulum.Minute = 0, 0, c.BeklemeHesapla(c.Kurulum))
        Else
            Dim s = c.Simdi().AddDays(-3)
            c.Kurulum = New DateTime(s.Year, s.Month, s.Day, s.Hour, 0, 0)
            c.Bekleme = 0
        End If
        If alarm <> "" Then c.ZorlaAlarm = c.ZorlaAlarm Or Cihaz.AlarmHarfleri(alarm)
        Log("recorder: region " & c.Bolge & ", basin " & c.Havza & ", station " & c.Istasyon & ", serial " & c.SeriNo &
            ", password " & c.Sifre & ", installed " & c.Kurulum.ToString("yyyy-MM-dd HH:mm") & ", period " & c.Periyot() &
            " min, clock " & c.Simdi().ToString("yyyy-MM-dd HH:mm") & ", " & c.Hafiza().Length & " bytes of data")

        Select Case kip
            Case "seri"
                Dim hat As New PtyHat(yol)
                Dim p As New Protokol(c, AddressOf hat.Yaz) With {.BlokBoyu = blok, .Log = AddressOf Log}
                Dongu(hat, AddressOf p.Besle, Sub()
                                                   p.Tik()
                                                   AlarmDosyasi(c)
                                               End Sub)
            Case "modem"
                Dim hat As New PtyHat(yol)
                Dim m As New Modem(c, AddressOf hat.Yaz, pin, pinIstenir, blok)
                m.LogAyarla(AddressOf Log)
                Log("modem: SIM " & If(pinIstenir, "PIN " & pin, "without PIN"))
                Dongu(hat, AddressOf m.Besle, Sub() m.Tik(alarmDosyaYolu))
            Case "tcp"
                Dim dinleyici As New TcpListener(IPAddress.Parse(adres), port)
                dinleyici.Start()
                Log("GPRS station listening on " & adres & ":" & port)
                Do
                    Dim soket = dinleyici.AcceptSocket()
                    Log("connection from " & soket.RemoteEndPoint.ToString())
                    Dim hat As New SoketHat(soket)
                    Dim p As New Protokol(c, AddressOf hat.Yaz) With {.BlokBoyu = blok, .Log = AddressOf Log}
                    Dongu(hat, AddressOf p.Besle, Sub()
                                                       p.Tik()
                                                       AlarmDosyasi(c)
                                                   End Sub)
                    hat.Kapat()
                    Log("connection closed")
                Loop
        End Select
        Return 0
    End Function

    Private sonAlarmBakisi As DateTime = DateTime.MinValue
    Private Sub AlarmDosyasi(c As Cihaz)
        If (DateTime.Now - sonAlarmBakisi).TotalSeconds < 2 Then Return
        sonAlarmBakisi = DateTime.Now
        Modem.AlarmDosyasinaBak(c, alarmDosyaYolu, AddressOf Log)
    End Sub

    Private Function Zaman(s As String) As DateTime
        Return DateTime.ParseExact(s, {"yyyy-MM-dd HH:mm", "yyyy-MM-ddTHH:mm", "yyyy-MM-dd HH:mm:ss", "yyyy-MM-ddTHH:mm:ss"},
                                   CultureInfo.InvariantCulture, DateTimeStyles.None)
    End Function

    ' Feeds the line's bytes to the recorder (or modem) and ticks it every 50 ms.
    Private Sub Dongu(hat As Hat, besle As Action(Of Byte), tik As Action)
        Do
            Dim b = hat.Oku(50)
            If b = Hat.Kapandi Then Exit Do
            If b >= 0 Then besle(CByte(b))
            tik()
        Loop
    End Sub

    Private Function Kullanim() As Integer
        Console.Error.WriteLine("usage: mono Kaydedici.exe seri|modem <device path> [options]" & vbLf &
                                "       mono Kaydedici.exe tcp [--adres 127.0.0.1] [--port 80] [options]" & vbLf &
                                "options: --pin P --pin-yok --kurulum ""yyyy-MM-dd HH:mm"" --saat ""yyyy-MM-dd HH:mm"" --alarm HLRB --alarm-dosyasi FILE" & vbLf &
                                "         --yeni --blok N --fark N")
        Return 2
    End Function
End Module

' A byte line: a reader thread fills a queue; the main loop takes bytes with a timeout.
Public MustInherit Class Hat
    Public Const ZamanAsimi As Integer = -1
    Public Const Kapandi As Integer = -2
    Private ReadOnly kuyruk As New Queue(Of Byte)
    Private bitti As Boolean = False

    Protected Sub Ekle(b As Byte(), n As Integer)
        SyncLock kuyruk
            For i = 0 To n - 1
                kuyruk.Enqueue(b(i))
            Next
            Monitor.PulseAll(kuyruk)
        End SyncLock
    End Sub

    Protected Sub Bitir()
        SyncLock kuyruk
            bitti = True
            Monitor.PulseAll(kuyruk)
        End SyncLock
    End Sub

    Public Function Oku(ms As Integer) As Integer
        SyncLock kuyruk
            If kuyruk.Count = 0 AndAlso Not bitti Then Monitor.Wait(kuyruk, ms)
            If kuyruk.Count > 0 Then Return kuyruk.Dequeue()
            Return If(bitti, Kapandi, ZamanAsimi)
        End SyncLock
    End Function

    Public MustOverride Sub Yaz(b As Byte())
End Class

' The stand-in's end of the socat pseudo-terminal pair. It is opened as a plain file (Mono's
' SerialPort cannot open a pty); when the far end goes away it is opened again.
Public Class PtyHat
    Inherits Hat
    Private ReadOnly yol As String
    Private okuyucu As FileStream
    Private yazici As FileStream
    Private ReadOnly kilit As New Object

    Public Sub New(yol As String)
        Me.yol = yol
        Dim t As New Thread(AddressOf OkuyucuDongu) With {.IsBackground = True}
        t.Start()
    End Sub

    Private Sub Ac()
        Do
            Try
                SyncLock kilit
                    okuyucu = New FileStream(yol, FileMode.Open, FileAccess.Read, FileShare.ReadWrite, 1)
                    yazici = New FileStream(yol, FileMode.Open, FileAccess.Write, FileShare.ReadWrite, 1)
                End SyncLock
                Program.Log("opened " & yol)
                Return
            Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is UnauthorizedAccessException
                Thread.Sleep(500)
            End Try
        Loop
    End Sub

    Private Sub OkuyucuDongu()
        Dim tampon(4095) As Byte
        Do
            Ac()
            Do
                Dim n As Integer
                Try
                    n = okuyucu.Read(tampon, 0, tampon.Length)
                Catch ex As IOException
                    n = 0
                End Try
                If n <= 0 Then Exit Do
                Ekle(tampon, n)
            Loop
            SyncLock kilit
                okuyucu.Dispose() : yazici.Dispose()
                yazici = Nothing
            End SyncLock
            Program.Log("line closed, reopening " & yol)
            Thread.Sleep(500)
        Loop
    End Sub

    Public Overrides Sub Yaz(b As Byte())
        SyncLock kilit
            If yazici Is Nothing Then Return
            Try
                yazici.Write(b, 0, b.Length)
                yazici.Flush()
            Catch ex As IOException
                Program.Log("write failed: " & ex.Message)
            End Try
        End SyncLock
    End Sub
End Class

' One TCP connection from ADSLModem.
Public Class SoketHat
    Inherits Hat
    Private ReadOnly soket As Socket

    Public Sub New(s As Socket)
        soket = s
        soket.NoDelay = True
        Dim t As New Thread(AddressOf OkuyucuDongu) With {.IsBackground = True}
        t.Start()
    End Sub

    Private Sub OkuyucuDongu()
        Dim tampon(4095) As Byte
        Do
            Dim n As Integer
            Try
                n = soket.Receive(tampon)
            Catch ex As Exception When TypeOf ex Is SocketException OrElse TypeOf ex Is ObjectDisposedException
                n = 0
            End Try
            If n <= 0 Then Exit Do
            Ekle(tampon, n)
        Loop
        Bitir()
    End Sub

    Public Overrides Sub Yaz(b As Byte())
        Try
            soket.Send(b)
        Catch ex As Exception When TypeOf ex Is SocketException OrElse TypeOf ex Is ObjectDisposedException
            Program.Log("send failed: " & ex.Message)
        End Try
    End Sub

    Public Sub Kapat()
        Try
            soket.Shutdown(SocketShutdown.Both)
        Catch ex As SocketException
        End Try
        soket.Close()
    End Sub
End Class
