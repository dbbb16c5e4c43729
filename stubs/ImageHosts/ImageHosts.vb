' Stand-in for the servers of the four image hosts that PixUploader uploads to (ImageShack, easy-upload,
' PicLeech, Imagik.fr) and for ImageShack's account pages; the real servers can't be had here. The program
' reaches it through http_proxy, so it tells the hosts apart by the host and path of each request. Every
' upload is kept in a folder under a new address, which then answers the stored bytes.
'   mono ImageHosts.exe PORT [USER PASSWORD] [FOLDER]
Imports System.Collections.Generic
Imports System.IO
Imports System.Net
Imports System.Text

Public Module ImageHosts

    Private store As String
    Private user As String = ""
    Private password As String = ""
    Private counter As Integer

    ' The form field each host's upload carries its file in.
    Private ReadOnly fields As New Dictionary(Of String, String) From {
        {"www.imageshack.us/index.php", "fileupload"},
        {"www.easy-upload.net/traitement_upload.php", "upfile"},
        {"pic.leech.it/upload.php", "userfile"},
        {"imagik.fr/hebergement.php", "imagefile"}}

    Public Sub Main(ByVal args As String())
        If args.Length >= 3 Then user = args(1) : password = args(2)
        store = If(args.Length >= 4, args(3), Path.Combine(Path.GetTempPath(), "pixuploader", "hosts"))
        Directory.CreateDirectory(store)
        counter = Directory.GetFiles(store).Length
        Dim listener As New HttpListener()
        listener.Prefixes.Add("http://*:" & args(0) & "/")
        listener.Start()
        Console.WriteLine("Image hosts stand-in on port " & args(0) & ", files in " & store)
        Do
            Dim context As HttpListenerContext = listener.GetContext()
            Try
                Answer(context)
            Catch ex As Exception
                Console.WriteLine("error: " & ex.Message)
                Send(context.Response, 500, "text/plain", Encoding.UTF8.GetBytes(ex.Message))
            End Try
        Loop
    End Sub

    Private Sub Answer(ByVal context As HttpListenerContext)
        Dim request As HttpListenerRequest = context.Request
        Dim address As String = request.Url.Host & request.Url.AbsolutePath
        Console.WriteLine(request.HttpMethod & " " & request.Url.ToString())
        If request.HttpMethod = "POST" AndAlso fields.ContainsKey(address) Then
            Upload(context, address)
        ElseIf address = "my.imageshack.us/auth.php" Then
            Dim ok As Boolean = user <> "" AndAlso request.QueryString("username") = user AndAlso request.QueryString("password") = password
            If ok Then
                context.Response.AppendHeader("Set-Cookie", "myid=" & Math.Abs(user.GetHashCode()) & "; path=/")
                context.Response.AppendHeader("Set-Cookie", "myimages=" & Token(user) & "; path=/")
                context.Response.AppendHeader("Set-Cookie", "isUSER=" & user & "; path=/")
            End If
            Send(context.Response, 200, "text/html", Encoding.UTF8.GetBytes(If(ok, "OK", "Wrong username or password")))
        ElseIf address = "my.imageshack.us/v_images_old.php" Then
            Dim list As String = Path.Combine(store, "account-" & request.QueryString("cookie") & ".txt")
            Dim page As New StringBuilder("<html><body><h1>My images</h1>" & vbLf)
            If File.Exists(list) AndAlso request.QueryString("cookie") <> "" Then
                For Each link As String In File.ReadAllLines(list)
                    page.Append("<a href=""" & link & """>" & link & "</a><br>" & vbLf)
                Next
            End If
            Send(context.Response, 200, "text/html", Encoding.UTF8.GetBytes(page.Append("</body></html>").ToString()))
        ElseIf request.HttpMethod = "GET" AndAlso File.Exists(FileFor(address)) Then
            Dim bytes As Byte() = File.ReadAllBytes(FileFor(address))
            Send(context.Response, 200, ImageType(bytes), bytes)
        Else
            Send(context.Response, 404, "text/plain", Encoding.UTF8.GetBytes("Not found"))
        End If
    End Sub

    ' Keeps the one file part of a multipart upload and answers the page that the program reads the link from.
    Private Sub Upload(ByVal context As HttpListenerContext, ByVal address As String)
        Dim request As HttpListenerRequest = context.Request
        Dim body As Byte()
        Using memory As New MemoryStream()
            request.InputStream.CopyTo(memory)
            body = memory.ToArray()
        End Using
        Dim boundary As String = request.ContentType.Substring(request.ContentType.IndexOf("boundary=") + 9)
        Dim text As String = Encoding.GetEncoding(28591).GetString(body)
        Dim headerEnd As Integer = text.IndexOf(vbCrLf & vbCrLf)
        Dim dataEnd As Integer = text.IndexOf(vbCrLf & "--" & boundary, headerEnd)
        Dim header As String = text.Substring(0, Math.Max(headerEnd, 0))
        If headerEnd < 0 OrElse dataEnd < 0 OrElse Not header.Contains("name=""" & fields(address) & """") Then
            Send(context.Response, 400, "text/plain", Encoding.UTF8.GetBytes("No file in field " & fields(address)))
            Return
        End If
        Dim data(dataEnd - headerEnd - 5) As Byte
        Array.Copy(body, headerEnd + 4, data, 0, data.Length)
        Dim name As String = header.Substring(header.IndexOf("filename=""") + 10)
        name = name.Substring(0, name.IndexOf(""""))
        Dim ext As String = Path.GetExtension(name).ToLower().Replace("jpeg", "jpg").Replace("tiff", "tif")
        counter += 1
        Dim id As String = (100000 + counter).ToString()
        Dim page As String
        Select Case address
            Case "www.imageshack.us/index.php"
                Dim link As String = "http://img" & (counter Mod 9 + 1) & ".imageshack.us/img" & (counter Mod 9 + 1) & "/" & id & "/" & id & ext
                Keep(link, data)
                Dim account As Cookie = request.Cookies("myimages")
                If account IsNot Nothing Then File.AppendAllText(Path.Combine(store, "account-" & account.Value & ".txt"), link & vbLf)
                page = "<html><body><p>" & name & " is hosted.</p><input type=""text"" value=""" & link & """> Direct link to image</body></html>"
            Case "www.easy-upload.net/traitement_upload.php"
                Dim link As String = "http://www.easy-upload.net/images/" & id & ext
                Keep(link, data)
                page = "<html><body>Forum code: <textarea>[url=http://www.easy-upload.net/][img]" & link & "[/img][/url]</textarea></body></html>"
            Case "pic.leech.it/upload.php"
                Dim link As String = "http://pic.leech.it/i/" & id & ext
                Keep(link, data)
                page = "<html><body>BB code: <input value=""[URL=http://pic.leech.it/][IMG]" & link & "[/IMG][/URL]""></body></html>"
            Case Else
                Keep("http://imagik.fr/thumb/" & id & ext, data)
                Keep("http://imagik.fr/uploads/" & id, data)
                page = "<html><body><a href=""http://imagik.fr/uploads/" & id & """><img src=""http://imagik.fr/thumb/" & id & ext & """></a></body></html>"
        End Select
        Send(context.Response, 200, "text/html", Encoding.UTF8.GetBytes(page))
    End Sub

    Private Sub Keep(ByVal link As String, ByVal data As Byte())
        File.WriteAllBytes(FileFor(link), data)
        Console.WriteLine("  stored " & data.Length & " bytes as " & link)
    End Sub

    Private Function FileFor(ByVal link As String) As String
        Return Path.Combine(store, Token(link.Replace("http://", "")))
    End Function

    Private Function Token(ByVal text As String) As String
        Dim safe As New StringBuilder()
        For Each c As Char In text
            safe.Append(If(Char.IsLetterOrDigit(c) OrElse c = "."c, c, "_"c))
        Next
        Return safe.ToString()
    End Function

    Private Function ImageType(ByVal bytes As Byte()) As String
        If bytes.Length > 3 AndAlso bytes(0) = &H89 AndAlso bytes(1) = &H50 Then Return "image/png"
        If bytes.Length > 3 AndAlso bytes(0) = &HFF AndAlso bytes(1) = &HD8 Then Return "image/jpeg"
        If bytes.Length > 3 AndAlso bytes(0) = &H47 AndAlso bytes(1) = &H49 Then Return "image/gif"
        If bytes.Length > 3 AndAlso bytes(0) = &H42 AndAlso bytes(1) = &H4D Then Return "image/bmp"
        Return "application/octet-stream"
    End Function

    Private Sub Send(ByVal response As HttpListenerResponse, ByVal status As Integer, ByVal type As String, ByVal bytes As Byte())
        response.StatusCode = status
        response.KeepAlive = False
        response.ContentType = type
        response.ContentLength64 = bytes.Length
        response.OutputStream.Write(bytes, 0, bytes.Length)
        response.Close()
    End Sub

End Module
