' Stand-in for the web services the program talks to: the update check and its download, the shop
' page of the adverts, and the share and review posts. It listens on 127.0.0.1 only and works from
' the folder it is given:
'   GET of a path that names a file in the folder returns the file;
'   the update POST (section=...) is answered with the folder's release.txt (name|version|notes|link);
'   any other POST has its decoded fields appended to the folder's posts.txt and is answered "OK".
' Request lines that carry the whole address are taken too, so http_proxy can point the program at it.
' Usage: mono WebServer.exe FOLDER [PORT]
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Web

Module Server
    Sub Main(ByVal Args() As String)
        Dim Folder As String = Args(0)
        Dim Port As Integer = If(Args.Length > 1, CInt(Args(1)), 8080)
        Dim Listener As New TcpListener(IPAddress.Loopback, Port)
        Listener.Start()
        Console.WriteLine("listening on 127.0.0.1:" & Port)
        Do
            Using Client As TcpClient = Listener.AcceptTcpClient()
                Try
                    Serve(Client.GetStream(), Folder)
                Catch ex As Exception
                    Console.Error.WriteLine(ex.Message)
                End Try
            End Using
        Loop
    End Sub

    Sub Serve(ByVal Stream As NetworkStream, ByVal Folder As String)
        ' The head, up to the blank line, and then the body of Content-Length bytes.
        Dim Head As New List(Of Byte)
        Do Until Head.Count >= 4 AndAlso Head(Head.Count - 4) = 13 AndAlso Head(Head.Count - 3) = 10 AndAlso Head(Head.Count - 2) = 13 AndAlso Head(Head.Count - 1) = 10
            Dim B As Integer = Stream.ReadByte()
            If B < 0 Then Exit Sub
            Head.Add(CByte(B))
        Loop
        Dim Lines() As String = Encoding.ASCII.GetString(Head.ToArray()).Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
        Dim Request() As String = Lines(0).Split(" "c)
        Dim Headers As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        For Each Line As String In Lines.Skip(1)
            Dim i As Integer = Line.IndexOf(":"c)
            If i > 0 Then Headers(Line.Substring(0, i).Trim) = Line.Substring(i + 1).Trim
        Next
        If Headers.ContainsKey("Expect") Then Send(Stream, "HTTP/1.1 100 Continue" & vbCrLf & vbCrLf)
        Dim Body(If(Headers.ContainsKey("Content-Length"), CInt(Headers("Content-Length")), 0) - 1) As Byte
        Dim Got As Integer = 0
        While Got < Body.Length
            Dim n As Integer = Stream.Read(Body, Got, Body.Length - Got)
            If n = 0 Then Exit While
            Got += n
        End While
        Dim Target As String = Request(1)
        If Target.StartsWith("http://") Then Target = New Uri(Target).AbsolutePath
        Dim FileName As String = Path.Combine(Folder, Path.GetFileName(Target))

        If Request(0) = "GET" Then
            If File.Exists(FileName) Then
                Reply(Stream, "200 OK", File.ReadAllBytes(FileName))
            Else
                Reply(Stream, "404 Not Found", Encoding.UTF8.GetBytes("Not Found"))
            End If
        ElseIf Request(0) = "POST" Then
            Dim Fields = HttpUtility.ParseQueryString(Encoding.UTF8.GetString(Body), Encoding.UTF8)
            If Fields("section") IsNot Nothing Then
                Reply(Stream, "200 OK", File.ReadAllBytes(Path.Combine(Folder, "release.txt")))
            Else
                Dim Post As New StringBuilder
                For Each Key As String In Fields.AllKeys
                    Post.Append(Key & "=" & Fields(Key) & vbLf)
                Next
                File.AppendAllText(Path.Combine(Folder, "posts.txt"), Post.ToString & vbLf)
                Reply(Stream, "200 OK", Encoding.UTF8.GetBytes("OK"))
            End If
        Else
            Reply(Stream, "405 Method Not Allowed", Encoding.UTF8.GetBytes("Method Not Allowed"))
        End If
    End Sub

    Sub Reply(ByVal Stream As NetworkStream, ByVal Status As String, ByVal Content() As Byte)
        Send(Stream, "HTTP/1.1 " & Status & vbCrLf & "Content-Length: " & Content.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
        Stream.Write(Content, 0, Content.Length)
    End Sub

    Sub Send(ByVal Stream As NetworkStream, ByVal Text As String)
        Dim Bytes() As Byte = Encoding.ASCII.GetBytes(Text)
        Stream.Write(Bytes, 0, Bytes.Length)
    End Sub
End Module
