' Stand-in for the XP picture service that frmPic.LoadPic downloads from. It is reached as an
' HTTP proxy (http_proxy=http://127.0.0.1:PORT), so the program keeps its own URL: a request for
' http://xpbilder.example/xp/<welt>/1/<name>.png gets FOLDER/xp/<welt>/1/<name>.png, or 404.
' Start: mono XpBilder.exe [PORT] [FOLDER]  (defaults 8765 and xpbilder)
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text

Public Module XpBilder

    Public Sub Main(ByVal args As String())
        Serve(If(args.Length > 0, CInt(args(0)), 8765), If(args.Length > 1, args(1), "xpbilder"))
    End Sub

    Public Sub Serve(ByVal port As Integer, ByVal folder As String)
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Do
            Using client As TcpClient = listener.AcceptTcpClient(), stream As NetworkStream = client.GetStream()
                Dim reader As New StreamReader(stream, Encoding.ASCII)
                Dim target As String = reader.ReadLine().Split(" "c)(1)
                Do While reader.ReadLine() <> ""
                Loop
                ' The program sends umlauts as single Latin-1 bytes, "B%E4r" for "Bär".
                Dim name As String = System.Web.HttpUtility.UrlDecode(New Uri(New Uri("http://xpbilder.example"), target).AbsolutePath, Encoding.GetEncoding("iso-8859-1"))
                Dim file As String = Path.Combine(folder, name.TrimStart("/"c))
                Dim body As Byte(), head As String
                If IO.File.Exists(file) Then
                    body = IO.File.ReadAllBytes(file)
                    head = "HTTP/1.0 200 OK" & vbCrLf & "Content-Type: image/png"
                Else
                    body = Encoding.ASCII.GetBytes("not found")
                    head = "HTTP/1.0 404 Not Found" & vbCrLf & "Content-Type: text/plain"
                End If
                Dim headBytes As Byte() = Encoding.ASCII.GetBytes(head & vbCrLf & "Content-Length: " & body.Length & vbCrLf & vbCrLf)
                stream.Write(headBytes, 0, headBytes.Length)
                stream.Write(body, 0, body.Length)
            End Using
        Loop
    End Sub

End Module
