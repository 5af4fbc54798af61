' Stand-in for the vendor's update site, which can't be had here. The program reaches it as its
' HTTP proxy (Mono's WebRequest honours http_proxy), so no address in the program changes. It
' answers the site's root, Version.txt with the version given to it and DCP2_New.exe with the
' bytes of the file given to it; any other path, or a missing file, is 404.
' Usage: mono UpdateSite.exe <port> <version> <file>
Imports System.Net
Imports System.Net.Sockets
Imports System.Text

Module UpdateSite
    Sub Main(args As String())
        If args.Length < 3 Then
            Console.Error.WriteLine("usage: UpdateSite <port> <version> <file>")
            Environment.Exit(2)
        End If
        Dim listener As New TcpListener(IPAddress.Loopback, CInt(args(0)))
        ' The port is taken again at once, though connections of the last run may still linger on it.
        listener.Server.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReuseAddress, True)
        listener.Start()
        Console.WriteLine("update site on 127.0.0.1:" & args(0) & ", version " & args(1))
        Do
            Using client = listener.AcceptTcpClient(), stream = client.GetStream()
                Try
                    Answer(stream, args(1), args(2))
                Catch ex As IOException
                End Try
            End Using
        Loop
    End Sub

    Private Sub Answer(stream As NetworkStream, version As String, fileName As String)
        Dim reader As New StreamReader(stream, Encoding.ASCII)
        Dim request() As String = reader.ReadLine().Split(" "c)
        Do Until String.IsNullOrEmpty(reader.ReadLine())
        Loop
        ' A proxy request names the whole address; the path decides.
        Dim path As String = New Uri(New Uri("http://site/"), request(1)).AbsolutePath
        Dim body As Byte() = Nothing
        If path = "/" Then
            body = Encoding.ASCII.GetBytes("DCP2 update site")
        ElseIf path.EndsWith("/Version.txt") Then
            body = Encoding.ASCII.GetBytes(version)
        ElseIf path.EndsWith("/DCP2_New.exe") AndAlso File.Exists(fileName) Then
            body = File.ReadAllBytes(fileName)
        End If
        Console.WriteLine(request(0) & " " & path & If(body Is Nothing, " 404", " 200"))

        Dim header As String = If(body Is Nothing, "HTTP/1.1 404 Not Found", "HTTP/1.1 200 OK") & vbCrLf &
                               "Content-Length: " & If(body Is Nothing, 0, body.Length) & vbCrLf & "Connection: close" & vbCrLf & vbCrLf
        Dim headerBytes As Byte() = Encoding.ASCII.GetBytes(header)
        stream.Write(headerBytes, 0, headerBytes.Length)
        If body IsNot Nothing AndAlso request(0) <> "HEAD" Then stream.Write(body, 0, body.Length)
    End Sub
End Module
