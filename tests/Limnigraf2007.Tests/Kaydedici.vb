Imports System.Net
Imports System.Net.Sockets

''' <summary>
''' Starts the recorder stand-in (stubs/Kaydedici, built by .ci/run) for one test: on a socat
''' pseudo-terminal pair ("seri", "modem"), whose program end is Port, or as a TCP station on
''' 127.0.0.1:TcpPort ("tcp"). Its log of requests and replies is in Gunluk.
''' </summary>
Friend Class Kaydedici
    Implements IDisposable

    Friend ReadOnly Port As String
    Friend ReadOnly TcpPort As Integer
    Friend ReadOnly Gunluk As String
    Private ReadOnly Surecler As New List(Of Process)

    Friend Shared Function Kok() As String
        Dim klasor As String = AppDomain.CurrentDomain.BaseDirectory
        Do Until IO.Directory.Exists(IO.Path.Combine(klasor, "stubs"))
            klasor = IO.Path.GetDirectoryName(klasor.TrimEnd("/"c))
        Loop
        Return klasor
    End Function

    Friend Sub New(ByVal kip As String, ParamArray secenek() As String)
        Dim ad As String = "/tmp/limtest-" & Guid.NewGuid().ToString("N").Substring(0, 8)
        Gunluk = ad & ".log"
        Dim exe As String = IO.Path.Combine(Kok(), "stubs/Kaydedici/bin/Release/net48/Kaydedici.exe")
        If kip = "tcp" Then
            ' A port given as "--port N" (ADSLModem always connects to 80), else a free one.
            Dim dinleyici As New TcpListener(IPAddress.Loopback, 0)
            dinleyici.Start()
            TcpPort = CType(dinleyici.LocalEndpoint, IPEndPoint).Port
            dinleyici.Stop()
            If Array.IndexOf(secenek, "--port") >= 0 Then TcpPort = CInt(secenek(Array.IndexOf(secenek, "--port") + 1))
            Baslat("mono '" & exe & "' tcp --port " & TcpPort & " " & String.Join(" ", secenek) & " 2>" & Gunluk)
        Else
            ' The program's end under a name Mono lists as a serial port: the port boxes are lists.
            Port = "/dev/ttyUSB" & New Random().Next(10, 99)
            Baslat("socat pty,raw,echo=0,link=" & Port & " pty,raw,echo=0,link=" & ad & "-uc")
            Beklet(Function() IO.File.Exists(Port) AndAlso IO.File.Exists(ad & "-uc"))
            Baslat("mono '" & exe & "' " & kip & " " & ad & "-uc " & String.Join(" ", secenek) & " 2>" & Gunluk)
        End If
        Beklet(Function() Kayit().Contains(If(kip = "tcp", "listening", "opened")))
    End Sub

    Private Sub Baslat(ByVal komut As String)
        Surecler.Add(Process.Start(New ProcessStartInfo("bash", "-c ""exec " & komut & """") With {.UseShellExecute = False}))
    End Sub

    ''' <summary>The stand-in's log so far.</summary>
    Friend Function Kayit() As String
        If Not IO.File.Exists(Gunluk) Then Return ""
        Using okuyucu As New IO.StreamReader(New IO.FileStream(Gunluk, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite))
            Return okuyucu.ReadToEnd()
        End Using
    End Function

    ''' <summary>Runs the UI's messages until kosul holds or saniye seconds pass; says whether it held.</summary>
    Friend Shared Function Beklet(ByVal kosul As Func(Of Boolean), Optional ByVal saniye As Integer = 15) As Boolean
        Dim son As Date = Now.AddSeconds(saniye)
        Do Until kosul()
            If Now > son Then Return False
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Return True
    End Function

    Friend Sub Dispose() Implements IDisposable.Dispose
        For Each surec As Process In Surecler
            Try
                surec.Kill()
                surec.WaitForExit(2000)
            Catch ex As Exception
            End Try
        Next
        ' A killed socat leaves its link behind, and Mono would list it as a port.
        If Port IsNot Nothing Then IO.File.Delete(Port)
    End Sub
End Class
