Imports System.IO
Imports System.Net

''' <summary>
''' Stand-in for the two web sites the program talks to, reached as its HTTP proxy
''' (http_proxy=http://127.0.0.1:PORT), so the program's own addresses stay as written:
''' www.youtube.com serves a home page, watch pages and the video bytes of a library folder, and
''' www.mediasaver.example serves version.txt with the latest version given to it.
'''
'''   site PORT LIBRARY VERSION     serves until it is stopped
'''   site make-library LIBRARY     makes a small library with ffmpeg's test sources
'''
''' A library holds a folder per video, named by its id, with title.txt and its stream files. A
''' stream's itag is its file name when that is a number (22.mp4), else it follows the container:
''' 18 mp4, 43 webm, 5 flv, 36 3gp.
''' </summary>
Module Program

    Private ReadOnly Containers As New Dictionary(Of String, String()) From {
        {".mp4", {"18", "video/mp4"}}, {".webm", {"43", "video/webm"}}, {".flv", {"5", "video/x-flv"}}, {".3gp", {"36", "video/3gpp"}}}

    ''' <summary>Bytes sent per step of a download, and the pause between steps, as a network paces them.</summary>
    Private Const Chunk As Integer = 64 * 1024
    Private Const Pause As Integer = 50

    Private library As String
    Private version As String

    Function Main(ByVal args() As String) As Integer
        If args.Length = 2 AndAlso args(0) = "make-library" Then
            Return MakeLibrary(args(1))
        End If
        If args.Length <> 3 Then
            Console.Error.WriteLine("usage: site PORT LIBRARY VERSION | site make-library LIBRARY")
            Return 2
        End If
        library = args(1)
        version = args(2)
        Dim listener As New HttpListener()
        listener.Prefixes.Add("http://*:" & args(0) & "/")
        listener.Start()
        Console.WriteLine("serving on port " & args(0))
        Do
            Dim context As HttpListenerContext = listener.GetContext()
            Threading.ThreadPool.QueueUserWorkItem(Sub() Serve(context))
        Loop
    End Function

    Private Sub Serve(ByVal context As HttpListenerContext)
        Dim request As HttpListenerRequest = context.Request
        Dim response As HttpListenerResponse = context.Response
        Try
            Dim id As String = If(request.QueryString("v"), request.QueryString("id"))
            Select Case request.Url.Host.ToLowerInvariant() & request.Url.AbsolutePath
                Case "www.youtube.com/", "youtube.com/"
                    Send(response, "text/html", HomePage())
                Case "www.youtube.com/watch", "youtube.com/watch"
                    Send(response, "text/html", WatchPage(id))
                Case "www.youtube.com/videoplayback", "youtube.com/videoplayback"
                    SendStream(response, id, request.QueryString("itag"))
                Case "www.mediasaver.example/version.txt"
                    Send(response, "text/plain", version)
                Case Else
                    response.StatusCode = 404
            End Select
        Catch ex As Exception
            Console.Error.WriteLine(request.Url.ToString() & ": " & ex.Message)
        Finally
            Try
                response.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub Send(ByVal response As HttpListenerResponse, ByVal contentType As String, ByVal text As String)
        Dim body As Byte() = System.Text.Encoding.UTF8.GetBytes(text)
        response.ContentType = contentType & "; charset=utf-8"
        response.ContentLength64 = body.Length
        response.OutputStream.Write(body, 0, body.Length)
    End Sub

    ''' <summary>The videos of the library: id, title and their streams by itag.</summary>
    Private Function Videos() As List(Of KeyValuePair(Of String, String))
        Dim found As New List(Of KeyValuePair(Of String, String))
        For Each folder As String In Directory.GetDirectories(library).OrderBy(Function(f) f)
            Dim titleFile As String = Path.Combine(folder, "title.txt")
            If File.Exists(titleFile) Then found.Add(New KeyValuePair(Of String, String)(Path.GetFileName(folder), File.ReadAllText(titleFile).Trim()))
        Next
        Return found
    End Function

    Private Function Streams(ByVal id As String) As Dictionary(Of String, String)
        Dim found As New Dictionary(Of String, String)
        Dim folder As String = Path.Combine(library, If(id, String.Empty))
        If id Is Nothing OrElse id.Contains("/") OrElse id.Contains("..") OrElse Not Directory.Exists(folder) Then Return found
        For Each file As String In Directory.GetFiles(folder)
            Dim container As String() = Nothing
            If Containers.TryGetValue(Path.GetExtension(file).ToLowerInvariant(), container) Then
                Dim name As String = Path.GetFileNameWithoutExtension(file)
                found(If(name.All(AddressOf Char.IsDigit), name, container(0))) = file
            End If
        Next
        Return found
    End Function

    Private Function HomePage() As String
        Dim items As New System.Text.StringBuilder()
        For Each video In Videos()
            items.AppendLine("<li><a href=""http://www.youtube.com/watch?v=" & video.Key & """>" & WebUtility.HtmlEncode(video.Value) & "</a></li>")
        Next
        Return "<!DOCTYPE html>" & vbLf & "<html><head><title>YouTube</title></head><body><h1>Videos</h1><ul>" & vbLf & items.ToString() & "</ul></body></html>" & vbLf
    End Function

    ''' <summary>
    ''' A watch page: the title in a meta tag and a player configuration whose
    ''' url_encoded_fmt_stream_map has an entry per stream, fields joined by \u0026, entries by
    ''' commas. An unknown id gets a page without a stream map.
    ''' </summary>
    Private Function WatchPage(ByVal id As String) As String
        Dim video = Videos().FirstOrDefault(Function(v) v.Key = id)
        If video.Key Is Nothing Then
            Return "<!DOCTYPE html>" & vbLf & "<html><head><title>YouTube</title></head><body><p>This video is unavailable.</p></body></html>" & vbLf
        End If
        Dim entries As New List(Of String)
        For Each stream In Streams(id)
            Dim address As String = "http://www.youtube.com/videoplayback?itag=" & stream.Key & "&id=" & id
            Dim mime As String = Containers(Path.GetExtension(stream.Value).ToLowerInvariant())(1)
            entries.Add("url=" & Uri.EscapeDataString(address) & "\u0026itag=" & stream.Key & "\u0026type=" & Uri.EscapeDataString(mime))
        Next
        Dim title As String = WebUtility.HtmlEncode(video.Value)
        Return "<!DOCTYPE html>" & vbLf & "<html><head><title>" & title & " - YouTube</title>" & vbLf &
            "<meta name=""title"" content=""" & title & """>" & vbLf & "</head><body><h1>" & title & "</h1>" & vbLf &
            "<script>var ytplayer = {""config"": {""args"": {""video_id"": """ & id & """, ""url_encoded_fmt_stream_map"": """ & String.Join(",", entries) & """}}};</script>" & vbLf &
            "</body></html>" & vbLf
    End Function

    ''' <summary>A stream's bytes with their length, paced as a network would deliver them.</summary>
    Private Sub SendStream(ByVal response As HttpListenerResponse, ByVal id As String, ByVal itag As String)
        Dim file As String = Nothing
        If Not Streams(id).TryGetValue(If(itag, String.Empty), file) Then
            response.StatusCode = 404
            Return
        End If
        response.ContentType = Containers(Path.GetExtension(file).ToLowerInvariant())(1)
        Using input As FileStream = IO.File.OpenRead(file)
            response.ContentLength64 = input.Length
            Dim buffer(Chunk - 1) As Byte
            Dim count As Integer = input.Read(buffer, 0, Chunk)
            While count > 0
                response.OutputStream.Write(buffer, 0, count)
                Threading.Thread.Sleep(Pause)
                count = input.Read(buffer, 0, Chunk)
            End While
        End Using
    End Sub

End Module
