' Stand-in for the mail server (smtp.googlemail.com:587), which can't be had here: an SMTP server
' on 127.0.0.1 that offers STARTTLS (TLS 1.0 to 1.2, with the certificate given to it) and AUTH,
' takes any sign-in (sign-in services are not rebuilt), and writes each message it receives,
' envelope and all, as a file in the folder given to it.
' Usage: mono MailServer.exe <folder> <certificate.pfx> [port, default 587]
Imports System.Net
Imports System.Net.Security
Imports System.Net.Sockets
Imports System.Security.Authentication
Imports System.Security.Cryptography.X509Certificates
Imports System.Text

Module MailServer
    Private folder As String
    Private certificate As X509Certificate2
    Private received As Integer

    Sub Main(args As String())
        If args.Length < 2 Then
            Console.Error.WriteLine("usage: MailServer <folder> <certificate.pfx> [port]")
            Environment.Exit(2)
        End If
        folder = args(0)
        Directory.CreateDirectory(folder)
        certificate = New X509Certificate2(args(1), "")
        Dim port As Integer = If(args.Length > 2, CInt(args(2)), 587)
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Console.WriteLine("mail server on 127.0.0.1:" & port & ", messages to " & folder)
        Do
            Using client = listener.AcceptTcpClient()
                Try
                    Session(client.GetStream())
                Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is AuthenticationException
                    Console.WriteLine("session ended: " & ex.Message)
                End Try
            End Using
        Loop
    End Sub

    Private Sub Session(network As Stream)
        Dim stream As Stream = network
        Dim reader As New StreamReader(stream, Encoding.UTF8)
        Dim writer As New StreamWriter(stream, New UTF8Encoding(False)) With {.NewLine = vbCrLf, .AutoFlush = True}
        Dim secure As Boolean = False
        Dim envelope As New StringBuilder
        writer.WriteLine("220 smtp.googlemail.com ESMTP DCP2 stand-in")
        Do
            Dim line As String = reader.ReadLine()
            If line Is Nothing Then Exit Sub
            Dim command As String = line.Split(" "c)(0).ToUpperInvariant()
            Select Case command
                Case "EHLO"
                    writer.WriteLine("250-smtp.googlemail.com")
                    If Not secure Then writer.WriteLine("250-STARTTLS")
                    writer.WriteLine("250-AUTH LOGIN PLAIN")
                    writer.WriteLine("250 8BITMIME")
                Case "HELO", "NOOP"
                    writer.WriteLine("250 OK")
                Case "RSET"
                    envelope.Clear()
                    writer.WriteLine("250 OK")
                Case "STARTTLS"
                    writer.WriteLine("220 Ready to start TLS")
                    Dim tls As New SslStream(network, False)
                    tls.AuthenticateAsServer(certificate, False, SslProtocols.Tls Or SslProtocols.Tls11 Or SslProtocols.Tls12, False)
                    stream = tls
                    reader = New StreamReader(stream, Encoding.UTF8)
                    writer = New StreamWriter(stream, New UTF8Encoding(False)) With {.NewLine = vbCrLf, .AutoFlush = True}
                    secure = True
                ' Unlike the Gmail server, which answers AUTH on port 587 with an error until
                ' STARTTLS has been done, this stub never checks secure, so it accepts AUTH on a
                ' plain connection too.
                Case "AUTH"
                    ' Any user and password are taken; the answers are read and dropped.
                    Dim parts() As String = line.Split(" "c)
                    If parts.Length > 1 AndAlso parts(1).ToUpperInvariant() = "LOGIN" Then
                        If parts.Length < 3 Then
                            writer.WriteLine("334 VXNlcm5hbWU6")
                            reader.ReadLine()
                        End If
                        writer.WriteLine("334 UGFzc3dvcmQ6")
                        reader.ReadLine()
                    ElseIf parts.Length = 2 Then
                        writer.WriteLine("334 ")
                        reader.ReadLine()
                    End If
                    writer.WriteLine("235 2.7.0 Authentication successful")
                Case "MAIL", "RCPT"
                    envelope.AppendLine(line)
                    writer.WriteLine("250 OK")
                ' SMTP servers answer DATA with 503 when no MAIL and RCPT came before it. This
                ' stub takes the message anyway and writes a file whose envelope part is empty.
                Case "DATA"
                    writer.WriteLine("354 End data with <CR><LF>.<CR><LF>")
                    Dim message As New StringBuilder(envelope.ToString())
                    message.AppendLine()
                    Do
                        Dim dataLine As String = reader.ReadLine()
                        If dataLine Is Nothing OrElse dataLine = "." Then Exit Do
                        message.AppendLine(If(dataLine.StartsWith(".."), dataLine.Substring(1), dataLine))
                    Loop
                    received += 1
                    Dim fileName As String = Path.Combine(folder, String.Format("mail-{0:yyyyMMdd-HHmmss}-{1}.eml", Date.Now, received))
                    File.WriteAllText(fileName, message.ToString())
                    Console.WriteLine("received " & fileName)
                    envelope.Clear()
                    writer.WriteLine("250 2.0.0 OK queued")
                Case "QUIT"
                    writer.WriteLine("221 2.0.0 Bye")
                    Exit Sub
                Case Else
                    writer.WriteLine("502 5.5.2 Command not recognized")
            End Select
        Loop
    End Sub
End Module
