Imports System.Net
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.IO

Partial Public Class Main_Form
    Inherits System.Windows.Forms.Form

#Region "Declaraciones"
#End Region

    ''' <summary>
    ''' Copies each cookie of the collection, in index order, into a new container: a copy is made
    ''' from name, value and path and then given the source's expiry, secure flag and domain, so no
    ''' other cookie property is carried over. A Nothing collection is tested on every pass and
    ''' yields an empty container.
    ''' </summary>
    Public Function ToCookieContainer(ByVal cookieCollection As System.Net.CookieCollection) As System.Net.CookieContainer
        Dim rv As New System.Net.CookieContainer
        Dim i As Integer = 0
        Dim c2 As System.Net.Cookie
        Dim c3 As System.Net.Cookie
        While (Not (cookieCollection) Is Nothing) AndAlso
        (i < cookieCollection.Count)
            c3 = cookieCollection(i)
            c2 = New System.Net.Cookie(c3.Name,
            c3.Value,
            c3.Path)
            c2.Expires = c3.Expires
            c2.Secure = c3.Secure
            c2.Domain = c3.Domain
            rv.Add(c2)
            i = i + 1
        End While
        Return rv
    End Function

    ''' <summary>
    ''' Posts the account to the host's login form and rebuilds pc_cookie from the Set-Cookie header
    ''' of that single response. data is a 1-based Collection, user at item 1 and password at item
    ''' 2, as login() builds it. Returns the response on success, a single space when no cookie came
    ''' back, and Nothing after an exception, as the Catch has no Return.
    ''' </summary>
    Function LoginToPicLeech(ByVal data As Collection)
        Dim cookie As Cookie
        Try

            Dim url As String = "http://pic.leech.it/u_login.php"

            Dim user = data(1)
            Dim pw = data(2)
            ' Uri.EscapeDataString keeps & and = inside a value from splitting the form: a
            ' password a&b=c goes out as a%26b%3Dc.
            Dim pstr As String = "pli_login=LOGiN&pli_pass=" + Uri.EscapeDataString(pw) + "&pli_user=" + Uri.EscapeDataString(user)
            Dim req = CType(WebRequest.Create(url), HttpWebRequest)
            req.ContentType = "application/x-www-form-urlencoded"
            ' The length counts characters while the body is written as ASCII bytes; escaped text
            ' is all ASCII, so both counts agree.
            req.ContentLength = pstr.Length
            req.Method = "POST"
            ' With redirects off, the Set-Cookie read below is the one sent with the login
            ' response itself.
            req.AllowAutoRedirect = False
            Dim sw = req.GetRequestStream()
            Dim bytes() As Byte = System.Text.Encoding.ASCII.GetBytes(pstr)
            sw.Write(bytes, 0, bytes.Length)
            sw.Close()
            Dim rsp = CType(req.GetResponse(), HttpWebResponse)
            Dim sr As New StreamReader(rsp.GetResponseStream)
            Dim s = sr.ReadToEnd()
            Console.WriteLine(s)
            Console.WriteLine("Headers:")
            Console.WriteLine(rsp.Headers.ToString)
            ' Only the header's presence decides; the body is printed to the console but not
            ' checked.
            If Not rsp.Headers.AllKeys.Contains("Set-Cookie") Then
                MsgBox("Login error, please check your account details")
                Me.Invoke(inv2, New Object() {Label2, "loginerr"})
                Return " "
            Else
                Dim SetCookie As String = rsp.Headers("Set-Cookie")
                pc_cookie = New CookieContainer
                Dim username As String
                Dim password As String
                ' Each value starts 9 characters past the start of its name, the 8 letters plus
                ' '=', and ends at the next ';': in pli_user=bob; path=/ the user name is bob. A
                ' value with no ';' after it makes Substring throw into the Catch below.
                username = SetCookie.Substring(SetCookie.IndexOf("pli_user") + 9)
                username = username.Substring(0, username.IndexOf(";"))
                password = SetCookie.Substring(SetCookie.IndexOf("pli_pass") + 9)
                password = password.Substring(0, password.IndexOf(";"))
                cookie = New Cookie

                cookie.Path = "/"
                cookie.Name = "pli_pass"
                cookie.Value = password
                cookie.Domain = "pic.leech.it"
                pc_cookie.Add(cookie)

                cookie = New Cookie

                cookie.Path = "/"
                cookie.Name = "pli_user"
                cookie.Value = username
                cookie.Domain = "pic.leech.it"
                pc_cookie.Add(cookie)

                Me.Invoke(inv2, New Object() {Label2, "loggdin"})
                Me.Invoke(inv2, New Object() {Label2, "pcinfo" & username})

                ' 3 is the HostSelect index for which login() starts this host's login thread.
                current_host = 3
                Return rsp
            End If
        Catch ex As Exception
            MsgBox("Connection Problem: please check your connection and try again")
            Me.Invoke(inv2, New Object() {Label2, "loginerr"})
        End Try
    End Function

    ''' <summary>
    ''' Makes the same form post as LoginToPicLeech with the same data layout, but stores no cookies
    ''' and has no Try, so network errors reach the caller. Returns the response when a Set-Cookie
    ''' header came back, otherwise a single space after raising loginerr.
    ''' </summary>
    Function LoginToPhotobucket(ByVal data As Collection)

        Dim url As String = "http://photobucket.com/login"

        Dim user = data(1)
        Dim pw = data(2)
        Dim pstr As String = "loginForm[password]=" + Uri.EscapeDataString(pw) + "&loginForm[usernameemail]=" + Uri.EscapeDataString(user)
        Dim req = CType(WebRequest.Create(url), HttpWebRequest)
        req.ContentType = "application/x-www-form-urlencoded"
        req.ContentLength = pstr.Length

        req.Method = "POST"
        req.AllowAutoRedirect = False
        Dim sw = req.GetRequestStream()
        Dim bytes() As Byte = System.Text.Encoding.ASCII.GetBytes(pstr)
        sw.Write(bytes, 0, bytes.Length)
        sw.Close()
        Dim rsp = CType(req.GetResponse(), HttpWebResponse)
        Dim sr As New StreamReader(rsp.GetResponseStream)
        Dim s = sr.ReadToEnd()
        Console.WriteLine(s)
        Console.WriteLine("Headers:")
        Console.WriteLine(rsp.Headers.ToString)
        If Not rsp.Headers.AllKeys.Contains("Set-Cookie") Then
            MsgBox("Login error, please check your account details")
            Me.Invoke(inv2, New Object() {Label2, "loginerr"})
            Return " "
        End If
        Return rsp
    End Function


    ''' <summary>
    ''' Requests the URL that login() builds for host index 0, with the account in its query. Three
    ''' cookies cut from the Set-Cookie header go into a new im_cookie, and the body decides the
    ''' outcome: exactly OK raises loggdin, anything else loginerr. Returns the body, or a single
    ''' space when no cookie came back; the Finally closes the response on every path.
    ''' </summary>
    Function im_login(ByVal pageUrl As String) As String

        Dim aResponse As System.Net.WebResponse = Nothing

        Try
            Dim aRequest As System.Net.WebRequest = System.Net.WebRequest.Create(pageUrl)

            aResponse = aRequest.GetResponse()

            Dim responseStream As System.IO.Stream = aResponse.GetResponseStream()
            Dim responseEncoding As System.Text.Encoding = System.Text.Encoding.GetEncoding("utf-8")

            Dim responseReader As System.IO.StreamReader = New System.IO.StreamReader(responseStream, responseEncoding)

            ' Replaced before the header check, so a failed attempt also drops an earlier
            ' session's cookies.
            im_cookie = New CookieContainer

            If Not aResponse.Headers.AllKeys.Contains("Set-Cookie") Then
                MsgBox("Login error, please check your account details")
                Me.Invoke(inv2, New Object() {Label2, "loginerr"})
                Return " "
            End If
            Dim SetCookie As String = aResponse.Headers("Set-Cookie")
            Dim cookie As Cookie
            Dim c1 As String
            Dim c2 As String
            Dim c3 As String
            cookie = New Cookie
            cookie.Domain = ".imageshack.us"
            cookie.Path = "/"
            ' The offset is the name length plus one for '=': 4 + 1 = 5 here, 8 + 1 = 9 for
            ' myimages and 6 + 1 = 7 for isUSER.
            c1 = SetCookie.Substring(SetCookie.IndexOf("myid") + 5)
            c2 = c1.Substring(0, c1.IndexOf(";"))
            cookie.Name = "myid"
            cookie.Value = c2
            im_cookie.Add(cookie)
            cookie = New Cookie
            cookie.Domain = ".imageshack.us"
            cookie.Path = "/"
            c1 = SetCookie.Substring(SetCookie.IndexOf("myimages") + 9)
            ' myimages also lives in a form field, which Link_lnk_LinkClicked puts into the
            ' gallery address and which logout and loginerr reset to an empty string.
            myimages = c1.Substring(0, c1.IndexOf(";"))
            cookie.Name = "myimages"
            cookie.Value = myimages
            im_cookie.Add(cookie)
            cookie = New Cookie
            cookie.Domain = ".imageshack.us"
            cookie.Path = "/"
            c1 = SetCookie.Substring(SetCookie.IndexOf("isUSER") + 7)
            c3 = c1.Substring(0, c1.IndexOf(";"))
            cookie.Name = "isUSER"
            cookie.Value = c3
            im_cookie.Add(cookie)
            ' Kept in its own Try so a failure here only skips the greeting; Label2_change turns
            ' info plus the name into Welcome back and the name.
            Try
                Dim c As String
                Dim d As String
                c = SetCookie.Substring(SetCookie.IndexOf("isUSER") + 7)
                d = c.Substring(0, c.IndexOf(";"))

                Me.Invoke(inv2, New Object() {Label2, "info" & d})

            Catch ex As Exception

            End Try


            ' A loginerr here makes Label2_change discard the cookies just stored in im_cookie.
            Dim Result As String = responseReader.ReadToEnd()

            If Result = "OK" Then
                Me.Invoke(inv2, New Object() {Label2, "loggdin"})
            Else
                Me.Invoke(inv2, New Object() {Label2, "loginerr"})
                MsgBox("There was an error, Please check your login details!")
            End If

            Return Result

        Catch exc As Exception
            log("HttpPage: " & exc.Message)
            Me.Invoke(inv2, New Object() {Label2, "loginerr"})
            MsgBox("Connection Problem : " & vbCrLf & exc.Message)

            ' thread2 is the thread login() starts for host index 0.
            thread2.Abort()
        Finally
            If Not aResponse Is Nothing Then
                aResponse.Close()
            End If
        End Try

        Return " "

    End Function


    ''' <summary>
    ''' Starts the chosen host's login on a background thread. A Thread can be started only once, so
    ''' thread2 and thread3 are built anew on each call, after whichever of them is in the Running
    ''' state is aborted. Index 0 passes the account in a URL, index 3 in a 1-based Collection,
    ''' index 2 starts thread5 as it is, index 1 returns with no request; exceptions are only
    ''' logged.
    ''' </summary>
    Public Sub login(ByVal usr As String, ByVal pw As String)
        Try

            If thread2.ThreadState = System.Threading.ThreadState.Running Then thread2.Abort()
            If thread3.ThreadState = System.Threading.ThreadState.Running Then thread3.Abort()
            thread2 = New Threading.Thread(AddressOf ImageShackLoginAsync)
            thread3 = New Threading.Thread(AddressOf PicLeechLoginAsync)
            ' Restored passwords carry an 11-character marker in front; Substring(11) drops it, so
            ' the marker followed by abc becomes abc.
            If pw.StartsWith("remo###this") = True Then
                pw = pw.Substring(11)
            End If

            Select Case HostSelect.SelectedIndex
                Case 0
                    thread2.Start("http://my.imageshack.us/auth.php?password=" + Uri.EscapeDataString(pw) + "&username=" + Uri.EscapeDataString(usr))
                Case 3
                    Dim data As New Collection
                    data.Add(usr)
                    data.Add(pw)
                    thread3.Start(data)
                Case 2
                    Dim data As New Collection
                    data.Add(usr)
                    data.Add(pw)
                    thread5.Start(data)
                Case 1
                    Return
            End Select
        Catch ex As Exception
            log("Login: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Both points are screen coordinates, so the difference M_Move takes does not depend on which
    ''' control got the press.
    ''' </summary>
    Private Sub M_Down(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        'Obtenemos la posición de la pantalla que tenia el Form al Comenzar el Movimiento
        init = MyBase.Location
        'Obtenemos la posición de la pantalla que se estaba mirando al momento del Evento
        down = MousePosition
    End Sub

    ''' <summary>
    ''' The form moves by the distance the pointer travelled since M_Down: init (100, 100), down
    ''' (500, 300) and pointer (520, 310) give location (120, 110).
    ''' </summary>
    Private Sub M_Move(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        'Movemos el Evento solo Mientras el Botón Izquierdo del Mouse este siendo presionando
        If e.Button = Windows.Forms.MouseButtons.Left Then
            'Obtenemos la posición actual del Mouse en Pantalla
            curpt = MousePosition
            'Relocalizamos la Posición del Formulario respecto al último punto de clic-in
            MyBase.Location = init + (curpt - down)
        End If
    End Sub

	''' <summary>
	''' Takes the link inside the last [IMG] tag, so [IMG]h/a.png[/IMG] gives h/a.png, and shows it
	''' in DLink through Me.Invoke. An empty response is logged and the default structure returned;
	''' no [/ after the tag makes Substring throw into the upload function's Catch.
	''' </summary>
	Private Function GetReturnedURLsFromHTMLRta4(ByVal HTML As String) As ReturnedURLs
		' ReturnedURLs is a structure, so Nothing is its default value, not a null reference, and
		' its field can be set below.
		Dim aReturnedURLs As ReturnedURLs = Nothing

		If HTML = "" Then
			log("response is empty !!")
			Return aReturnedURLs
		End If

		Dim URL As String = HTML
		URL = HTML.Substring(HTML.LastIndexOf("[IMG]") + 5)
		URL = URL.Substring(0, URL.IndexOf("[/"))

		Me.Invoke(inv, New Object() {DLink, URL})
		aReturnedURLs.DirectLinkURL = URL

		Return aReturnedURLs

	End Function
	''' <summary>
	''' As GetReturnedURLsFromHTMLRta4, but with the first [img] tag; the search is case-sensitive,
	''' so [IMG] does not match.
	''' </summary>
	Private Function GetReturnedURLsFromHTMLRta3(ByVal HTML As String) As ReturnedURLs
		Dim aReturnedURLs As ReturnedURLs = Nothing

		If HTML = "" Then
			log("response is empty !!")
			Return aReturnedURLs
		End If

		Dim URL As String = HTML
		URL = HTML.Substring(HTML.IndexOf("[img]") + "[img]".Length)
		URL = URL.Substring(0, URL.IndexOf("[/"))

		Me.Invoke(inv, New Object() {DLink, URL})
		aReturnedURLs.DirectLinkURL = URL

		Return aReturnedURLs

	End Function
	''' <summary>
	''' The number between the thumbnail prefix and the next dot, which must be numeric, is appended
	''' to the uploads path: a thumbnail 123.jpg gives a link ending uploads/123, without extension.
	''' Non-numeric text returns the default structure and shows nothing.
	''' </summary>
	Private Function GetReturnedURLsFromHTMLRta2(ByVal HTML As String) As ReturnedURLs
		Dim aReturnedURLs As ReturnedURLs = Nothing

		If HTML = "" Then
			log("response is empty !!")
			Return aReturnedURLs
		End If

		HTML = HTML.Substring(HTML.IndexOf("http://imagik.fr/thumb/") + "http://imagik.fr/thumb/".Length)
		HTML = HTML.Substring(0, HTML.IndexOf("."))

		If IsNumeric(HTML) = False Then
			Return aReturnedURLs
		End If
		HTML = "http://imagik.fr/uploads/" + HTML
		Me.Invoke(inv, New Object() {DLink, HTML})
		aReturnedURLs.DirectLinkURL = HTML

		Return aReturnedURLs

	End Function

	''' <summary>
	''' Cuts the text before the first Direct, keeps what follows the last http in that part, then
	''' ends three characters after the last dot: a tail h/b.png followed by a quote and more
	''' markup, with no further dot, gives h/b.png.
	''' </summary>
	Private Function GetReturnedURLsFromHTMLRta(ByVal HTML As String) As ReturnedURLs
		Dim aReturnedURLs As ReturnedURLs = Nothing

		If HTML = "" Then
			log("response is empty !!")
			Return aReturnedURLs
		End If

		HTML = HTML.Substring(0, HTML.IndexOf("Direct"))
		HTML = HTML.Substring(HTML.LastIndexOf("http"))
		HTML = HTML.Substring(0, HTML.LastIndexOf(".") + 4)
		Me.Invoke(inv, New Object() {DLink, HTML})
		aReturnedURLs.DirectLinkURL = HTML

		Return aReturnedURLs

	End Function
	''' <summary>
	''' Sends the file through UploadFileEx and reads the link with GetReturnedURLsFromHTMLRta2.
	''' Expect100Continue is process-wide: it is off during the request, so the body is not held
	''' back for a 100 Continue reply, and the Finally restores it on every path, which other
	''' threads see meanwhile. Any exception adds the file to err and returns Exitoso False with no
	''' link.
	''' </summary>
	<STAThread>
	Function UploadFileToImagik(ByVal FileName As String) As ReturnedURLs
		Dim Expect100Continue As Boolean = System.Net.ServicePointManager.Expect100Continue
		Dim ReturnedURL As ReturnedURLs
		Try
			System.Net.ServicePointManager.Expect100Continue = False

			''''''here is the part where you must change very minor details to match your host

			Dim aCookieContainer As New CookieContainer

			Dim aStringDictionary As New Dictionary(Of String, String)
			aStringDictionary.Add("MAX_FILE_SIZE", "5099999")
			aStringDictionary.Add("upload", "Héberger")

			Dim fileType As String = ""

			' The extension keeps its dot and is lowercased, so .JPG and .jpg both give
			' image/jpeg; anything unlisted is sent as image/unknown.
			Select Case System.IO.Path.GetExtension(FileName).ToLower()
				Case ".jpg"
					fileType = "image/jpeg"
				Case ".jpeg"
					fileType = "image/jpeg"
				Case ".gif"
					fileType = "image/gif"
				Case ".png"
					fileType = "image/png"
				Case ".bmp"
					fileType = "image/bmp"
				Case ".tif"
					fileType = "image/tiff"
				Case ".tiff"
					fileType = "image/tiff"
				Case Else
					fileType = "image/unknown"
			End Select
			''''''''''here we need to return what the html is for the thumbnail and link to full image
			ReturnedURL = GetReturnedURLsFromHTMLRta2(UploadFileEx(FileName, "http://imagik.fr/hebergement.php", "imagefile", fileType, aStringDictionary, aCookieContainer))

		Catch ex As Exception
			Dim returnValue As New ReturnedURLs
			returnValue.Exitoso = False
			err.Add(FileName)
			log("UploadFileToImageShack: " & ex.Message)
			Return returnValue

		Finally
			System.Net.ServicePointManager.Expect100Continue = Expect100Continue
		End Try
		Return ReturnedURL
	End Function

	''' <summary>
	''' Same flow as UploadFileToImagik with UploadFileEx2 and GetReturnedURLsFromHTMLRta3; the mail
	''' field holds the address saved for host index 1 in login_mup, an empty string after a logout.
	''' </summary>
	Function UploadFileToeasy(ByVal FileName As String) As ReturnedURLs
		Dim Expect100Continue As Boolean = System.Net.ServicePointManager.Expect100Continue
		Dim ReturnedURL As ReturnedURLs
		Try
			System.Net.ServicePointManager.Expect100Continue = False
			Dim aCookieContainer As New CookieContainer
			Dim aStringDictionary As New Dictionary(Of String, String)
			aStringDictionary.Add("MAX_FILE_SIZE", "3145728")

			aStringDictionary.Add("mail", mail)
			aStringDictionary.Add("submit", "envoyer")

			Dim fileType As String = ""

			Select Case System.IO.Path.GetExtension(FileName).ToLower()
				Case ".jpg"
					fileType = "image/jpeg"
				Case ".jpeg"
					fileType = "image/jpeg"
				Case ".gif"
					fileType = "image/gif"
				Case ".png"
					fileType = "image/png"
				Case ".bmp"
					fileType = "image/bmp"
				Case ".tif"
					fileType = "image/tiff"
				Case ".tiff"
					fileType = "image/tiff"
				Case Else
					fileType = "image/unknown"
			End Select

			''''''''''here we need to return what the html is for the thumbnail and link to full image
			ReturnedURL = GetReturnedURLsFromHTMLRta3(UploadFileEx2(FileName, "http://www.easy-upload.net/traitement_upload.php", "upfile", fileType, aStringDictionary, aCookieContainer))

		Catch ex As Exception

			Dim returnValue As New ReturnedURLs
			returnValue.Exitoso = False
			err.Add(FileName)
			log("UploadFileToEasyUpload: " & ex.Message)
			Return returnValue

		Finally
			System.Net.ServicePointManager.Expect100Continue = Expect100Continue
		End Try
		Return ReturnedURL
	End Function

	''' <summary>
	''' Same flow as UploadFileToImagik with UploadFileEx2, the userfile field and
	''' GetReturnedURLsFromHTMLRta4.
	''' </summary>
	Function UploadFileToPicLeech(ByVal FileName As String) As ReturnedURLs
		Dim Expect100Continue As Boolean = System.Net.ServicePointManager.Expect100Continue
		Dim ReturnedURL As ReturnedURLs
		Try
			System.Net.ServicePointManager.Expect100Continue = False

			''''''here is the part where you must change very minor details to match your host

			Dim aCookieContainer As New CookieContainer

			Dim aStringDictionary As New Dictionary(Of String, String)

			aStringDictionary.Add("resize", "0")
			aStringDictionary.Add("res", "5")
			aStringDictionary.Add("submit", "UPLOADiNG ..")

			Dim fileType As String = ""

			Select Case System.IO.Path.GetExtension(FileName).ToLower()
				Case ".jpg"
					fileType = "image/jpeg"
				Case ".jpeg"
					fileType = "image/jpeg"
				Case ".gif"
					fileType = "image/gif"
				Case ".png"
					fileType = "image/png"
				Case ".bmp"
					fileType = "image/bmp"
				Case ".tif"
					fileType = "image/tiff"
				Case ".tiff"
					fileType = "image/tiff"
				Case Else
					fileType = "image/unknown"
			End Select
			''''''''''here we need to return what the html is for the thumbnail and link to full image
			ReturnedURL = GetReturnedURLsFromHTMLRta4(UploadFileEx2(FileName, "http://pic.leech.it/upload.php", "userfile", fileType, aStringDictionary, aCookieContainer))

		Catch ex As Exception
			Dim returnValue As New ReturnedURLs
			returnValue.Exitoso = False
			err.Add(FileName)
			log("UploadFileToPicLeech: " & ex.Message)
			Return returnValue

		Finally
			System.Net.ServicePointManager.Expect100Continue = Expect100Continue
		End Try
		Return ReturnedURL
	End Function


End Class

''' <summary>
''' What an upload function returns: the picture's direct link, and whether the upload went through.
''' </summary>
Public Structure ReturnedURLs
    ''' <summary>
    ''' Nothing after a failed upload, an empty response or a parse that found no link.
    ''' </summary>
    Public DirectLinkURL As String
    ''' <summary>
    ''' The Catch paths set False and the parsers shown never set it, so a filled DirectLinkURL is
    ''' what marks success.
    ''' </summary>
    Public Exitoso As Boolean
End Structure
