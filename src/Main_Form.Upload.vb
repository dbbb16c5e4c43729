' Uploads image files to an image host over HTTP and runs the form's upload workflow. imageupload
' walks a list of paths, passes each through insertLogo, copies it to the temp folder and hands it
' to the uploader chosen by ix. The host-specific function builds form fields and a content type,
' UploadFileEx posts a multipart body, and GetReturnedURLsFromHTMLRta parses the returned HTML.
' Failed paths collect in the shared err collection, links collect in DLinx, NewLinx, settings and
' the registry, and still tracks what is left to send. browse_click and carry restart the
' UploadAsync thread with new files and merge in those still pending, and invoke_it lets worker
' threads update controls by name.
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Threading

Partial Public Class Main_Form
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Sends one file to the image host and returns the parsed links; any exception gives a result
    ''' with Exitoso False and adds the path to err.
    ''' </summary>
    <STAThread()>
    Public Function UploadFileToImageShack(ByVal FileName As String) As ReturnedURLs
        ' Expect100Continue is a process-wide ServicePointManager setting, so the current value is
        ' kept here and put back in Finally, even when the upload throws.
        Dim Current100 As Boolean = Net.ServicePointManager.Expect100Continue

        Try
            Dim ContentType As String

            ' With this off, the POST body is sent at once instead of waiting for a 100 Continue
            ' reply from the server.
            Net.ServicePointManager.Expect100Continue = False

            Dim Cookies As New CookieContainer()

            ' These pairs are appended to the URL's query string by UploadFileEx and are not sent
            ' as multipart parts.
            Dim QueryStringArguments As New Dictionary(Of String, String)
            QueryStringArguments.Add("MAX_FILE_SIZE", "3145728")
            QueryStringArguments.Add("refer", "")
            QueryStringArguments.Add("brand", "")
            QueryStringArguments.Add("optimage", "1")
            QueryStringArguments.Add("rembar", "1")
            QueryStringArguments.Add("submit", "host it!")
            QueryStringArguments.Add("optsize", "resample")
            QueryStringArguments.Add("uploadtype", "1")

            ContentType = ""
            ' The extension is lowercased before matching, so "Photo.JPG" gives ".jpg" and
            ' "image/jpeg"; an unlisted extension gets "image/unknown", so UploadFileEx's
            ' octet-stream fallback is not reached from here.
            Select Case Path.GetExtension(FileName).ToLower
                Case ".jpg"
                    ContentType = "image/jpeg"
                Case ".jpeg"
                    ContentType = "image/jpeg"
                Case ".gif"
                    ContentType = "image/gif"
                Case ".png"
                    ContentType = "image/png"
                Case ".bmp"
                    ContentType = "image/bmp"
                Case ".tif"
                    ContentType = "image/tiff"
                Case ".tiff"
                    ContentType = "image/tiff"
                Case Else
                    ContentType = "image/unknown"
            End Select

            ' UploadFileEx attaches im_cookie to the request; when it fails it logs, adds the path
            ' to err and returns "", and that empty string is what the parser receives.
            Return GetReturnedURLsFromHTMLRta(UploadFileEx(FileName, "http://www.imageshack.us/index.php", "fileupload", ContentType, QueryStringArguments, Cookies))

        Catch ex As Exception
            ' Adding the path to err here is what makes imageupload count this file as failed and
            ' offer it for retry.
            Dim ret As New ReturnedURLs
            ret.Exitoso = False
            err.Add(FileName)
            log("UploadFileToImageShack: " & ex.Message)
            Return ret
        Finally
            Net.ServicePointManager.Expect100Continue = Current100
        End Try

    End Function


    ''' <summary>
    ''' Posts the file as multipart/form-data and returns the response body, or "" on any error.
    ''' Unlike UploadFileEx it sends no cookies and does not default an empty content type.
    ''' </summary>
    Private Function UploadFileEx2(ByVal FileName As String, ByVal URL As String, _
       ByVal FileFormName As String, ByVal ContentType As String, _
       ByVal QueryStringArguments As Dictionary(Of String, String), _
       ByVal Cookies As CookieContainer) As String

        Try

            If FileFormName = "" Then FileFormName = "file"

            ' Pairs are joined as given, without URL encoding, and a trailing "&" is left: {a=1,
            ' b=2} gives "?a=1&b=2&". With Nothing the URL just ends in "?".
            Dim queryString As String = "?"
            If QueryStringArguments IsNot Nothing Then
                For Each Parameter As KeyValuePair(Of String, String) In QueryStringArguments
                    queryString &= Parameter.Key & "=" & Parameter.Value & "&"
                Next
            End If

            Dim uri2 As New Uri(URL & queryString)
            ' The boundary is the current tick count in hex after ten dashes, so two requests
            ' started in the same tick would share it.
            Dim boundary As String = "----------" & DateTime.Now.Ticks.ToString("x")
            Dim webRequest2 As HttpWebRequest = DirectCast(WebRequest.Create(uri2), HttpWebRequest)
            webRequest2.CookieContainer = Nothing
            webRequest2.ContentType = "multipart/form-data; boundary=" & boundary
            webRequest2.Method = "POST"

            ' Part header: the boundary line, Content-Disposition with the form field name and
            ' only the file's name (no folder), the Content-Type line, then the blank line that
            ' must come before the file bytes.
            Dim fileHeader As String = String.Format("--" & boundary & "{0}" & _
            "Content-Disposition: form-data; name=""" & FileFormName & """; filename=""" & Path.GetFileName(FileName) & """" & "{0}" & _
            "Content-Type: " & ContentType & "{0}{0}", vbCrLf)


            Dim headerbytes As Byte() = Encoding.UTF8.GetBytes(fileHeader)
            ' The closing delimiter starts with CRLF so the file data ends before it, and the
            ' trailing "--" marks the last part.
            Dim endbytes As Byte() = Encoding.ASCII.GetBytes(vbCrLf & "--" & boundary & "--" & vbCrLf)

            Dim stream As New FileStream(FileName, FileMode.Open, FileAccess.Read)
            ' ContentLength must equal exactly what is written next: a 150-byte header, a
            ' 1000-byte file and a 20-byte trailer give 1170.
            webRequest2.ContentLength = headerbytes.Length + stream.Length + endbytes.Length


            Dim requestStream As Stream = webRequest2.GetRequestStream()

            requestStream.Write(headerbytes, 0, headerbytes.Length)

            ' The buffer is the smaller of 4096 and the file length, so a 1000-byte file uses a
            ' 1000-byte buffer; an empty file gives an empty buffer, the first Read returns 0 and
            ' the loop ends. CInt throws for a file longer than Integer allows.
            Dim buffer As Byte() = New Byte(Math.Min(4096, CInt(stream.Length)) - 1) {}
            Dim bytesRead As Integer = 0


            While True
                bytesRead = stream.Read(buffer, 0, buffer.Length)
                If (bytesRead = 0) Then
                    Exit While
                End If
                requestStream.Write(buffer, 0, bytesRead)
            End While

            requestStream.Write(endbytes, 0, endbytes.Length)
            ' Closing the request stream completes the body; GetResponse is only called after
            ' that.
            stream.Close() : requestStream.Close()

            Dim responseWeb As WebResponse = webRequest2.GetResponse()
            Dim responseStream As Stream = responseWeb.GetResponseStream()
            Dim responseReader As StreamReader = New StreamReader(responseStream)

            Dim TheResponse As String = responseReader.ReadToEnd
            responseWeb.Close()

            Return TheResponse

        Catch ex As Exception
            Console.WriteLine("UploadFileEx: " & ex.Message)
            log("UploadFileEx: " & ex.Message)
            ' lasterror keeps the latest message for other code, and err gets the path so the
            ' batch knows it failed.
            lasterror = ex.Message
            err.Add(FileName)
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Posts the file as multipart/form-data with the form's im_cookie container and returns the
    ''' whole response text; on any exception it logs, stores the message in lasterror, adds the
    ''' path to err and returns "".
    ''' </summary>
    Private Function UploadFileEx(ByVal FileName As String, ByVal URL As String, _
            ByVal FileFormName As String, ByVal ContentType As String, _
            ByVal QueryStringArguments As Dictionary(Of String, String), _
            ByVal Cookies As CookieContainer) As String

        Try

            If FileFormName = "" Then FileFormName = "file"
            ' An empty content type falls back to the generic binary type.
            If ContentType = "" Then ContentType = "application/octet-stream"

            Dim queryString As String = "?"
            If QueryStringArguments IsNot Nothing Then
                For Each Parameter As KeyValuePair(Of String, String) In QueryStringArguments
                    queryString &= Parameter.Key & "=" & Parameter.Value & "&"
                Next
            End If

            Dim uri2 As New Uri(URL & queryString)
            Dim boundary As String = "----------" & DateTime.Now.Ticks.ToString("x")
            Dim webRequest2 As HttpWebRequest = DirectCast(WebRequest.Create(uri2), HttpWebRequest)
            ' Using im_cookie means cookies held by that shared container go with this request.
            webRequest2.CookieContainer = im_cookie
            webRequest2.ContentType = "multipart/form-data; boundary=" & boundary
            webRequest2.Method = "POST"

            Dim fileHeader As String = String.Format("--" & boundary & "{0}" & _
            "Content-Disposition: form-data; name=""" & FileFormName & """; filename=""" & Path.GetFileName(FileName) & """" & "{0}" & _
            "Content-Type: " & ContentType & "{0}{0}", vbCrLf)


            Dim headerbytes As Byte() = Encoding.UTF8.GetBytes(fileHeader)
            Dim endbytes As Byte() = Encoding.ASCII.GetBytes(vbCrLf & "--" & boundary & "--" & vbCrLf)

            Dim stream As New FileStream(FileName, FileMode.Open, FileAccess.Read)
            ' Header, file and trailer lengths are summed up front; the writes below must produce
            ' exactly this many bytes.
            webRequest2.ContentLength = headerbytes.Length + stream.Length + endbytes.Length

            Dim requestStream As Stream = webRequest2.GetRequestStream()

            requestStream.Write(headerbytes, 0, headerbytes.Length)

            ' Copies the file in chunks of at most 4096 bytes until Read returns 0.
            Dim buffer As Byte() = New Byte(Math.Min(4096, CInt(stream.Length)) - 1) {}
            Dim bytesRead As Integer = 0


            While True
                bytesRead = stream.Read(buffer, 0, buffer.Length)
                If (bytesRead = 0) Then
                    Exit While
                End If
                requestStream.Write(buffer, 0, bytesRead)
            End While

            requestStream.Write(endbytes, 0, endbytes.Length)
            ' The file and request stream are closed before GetResponse so the request body is
            ' complete.
            stream.Close() : requestStream.Close()

            Dim responseWeb As WebResponse = webRequest2.GetResponse()
            Dim responseStream As Stream = responseWeb.GetResponseStream()
            Dim responseReader As StreamReader = New StreamReader(responseStream)

            Dim TheResponse As String = responseReader.ReadToEnd
            responseWeb.Close()

            Return TheResponse

        Catch ex As Exception
            Console.WriteLine("UploadFileEx: " & ex.Message)
            log("UploadFileEx: " & ex.Message)
            lasterror = ex.Message
            err.Add(FileName)
            Return ""
        End Try

    End Function
    ''' <summary>
    ''' Worker threads call this through Me.Invoke with the inv delegate, so one routine can set a
    ''' property on any listed control from the UI thread. The control is matched by Name, and obj
    ''' is converted to the property's type at run time (a Boolean for Enabled or Visible, a string
    ''' for Text).
    ''' </summary>
    Public Sub invoke_it(ByRef ctrl As Control, ByVal obj As Object)
        Select Case ctrl.Name
            Case DLink.Name
                DLink.Text = obj
            Case Pict.Name
                Pict.ImageLocation = obj
            Case Lbl.Name
                Lbl.Text = obj
            Case Retry.Name
                Retry.Enabled = obj
            Case Me.Name ' "Main_Form"
                Me.WindowState = obj
            Case Cancel.Name
                Cancel.Visible = obj
            Case Throbber.Name
                Throbber.Visible = obj
            Case _thlbl.Name
                _thlbl.Text = obj
            Case HostSelect.Name
                ' This case ignores obj and copies the current selection into ix, which
                ' imageupload then uses to pick the uploader.
                ix = HostSelect.SelectedIndex
        End Select
    End Sub
    ''' <summary>
    ''' Same name-based dispatch as invoke_it, for Label2 only.
    ''' </summary>
    Public Sub invoke_it2(ByRef ctrl As Control, ByVal obj As Object)
        Select Case ctrl.Name
            Case Label2.Name
                Label2.Text = obj
        End Select
    End Sub

    Public Sub log(ByVal obj As Object)
        Console.WriteLine(obj)
    End Sub

    ''' <summary>
    ''' Appends c to the file at counttxt rather than replacing its contents.
    ''' </summary>
    Public Sub write_all(ByVal c As String)
        My.Computer.FileSystem.WriteAllText(counttxt, c, True)
    End Sub
    ''' <summary>
    ''' Uploads each path in sel one after another and reports progress through Me.Invoke. On
    ''' success it records the link; at the end it either reports success, offers Retry or starts a
    ''' new retry thread for the failed files.
    ''' </summary>
    <STAThread()>
    Public Function imageupload(ByVal sel() As String) As Object
        Dim tid As Integer
        Dim cnt As Integer = 0
        Dim count As Integer = 0

        Try
            ' err and DLinx are reset for each batch; still starts as a copy of sel, and entries
            ' leave it as they succeed, so a restart can carry on with the rest.
            err = New Collection
            DLinx = ""
            Dim up As String
            still = sel.Clone

            For Each img In sel
                cnt += 1
                img = insertLogo(img)
                Pict.ImageLocation = img
                up = ""
                If minimode = False Then
                    ' Normal mode shows "Uploading ... 2/5"; mini mode shows only a position and
                    ' total such as "2/5".
                    Me.Invoke(inv, Lbl, "Uploading ... " & cnt.ToString & "/" & sel.Count.ToString)
                Else
                    Me.Invoke(inv, Lbl, (Array.IndexOf(Of String)(sel, img) + 1).ToString & "/" & sel.Count.ToString)
                End If
                ' Passing HostSelect makes invoke_it read the selection into ix on the UI thread
                ' before the Select Case below uses it.
                Me.Invoke(inv, HostSelect, " ")

                Dim ext As String = Path.GetExtension(img)
                Dim fname As String = Path.GetFileNameWithoutExtension(img)
                Dim tmp As String = Path.GetTempPath

                ' The temp copy gets the current minute and second added to its name: "cat.png" at
                ' minute 5, second 9 becomes "cat59.png". CopyFile overwrites an existing file
                ' with that name.
                Dim copy As String = tmp & fname & DateTime.Now.Minute.ToString & DateTime.Now.Second.ToString & ext
                My.Computer.FileSystem.CopyFile(img, copy, True)
                img = copy
                ' ix values 0 to 3 pick an uploader; any other value leaves up empty, so the file
                ' is neither recorded nor removed from still.
                Select Case ix
                    Case 0
                        up = UploadFileToImageShack(img).DirectLinkURL
                    Case 1
                        up = UploadFileToeasy(img).DirectLinkURL
                    Case 2
                        up = UploadFileToPicLeech(img).DirectLinkURL
                    Case 3
                        up = UploadFileToImagik(img).DirectLinkURL
                End Select

                If up <> "" Then
                    If up.StartsWith("http://") Then
                        Me.Invoke(inv, Me.Pict, up)
                        If My.Settings.autocopy = True Then
                            Me.Invoke(inv2, Label2, "copy")
                        End If
                        DLinx &= vbNewLine & up

                        ' The original path (sel(cnt - 1), not the temp copy) is looked up in
                        ' still and removed with myArray.removeAt, so still keeps only files not
                        ' yet uploaded.
                        For f = 0 To UBound(still)
                            If still(f) = sel(cnt - 1) Then count = f : Exit For
                        Next
                        If count > -1 Then
                            still = myArray.removeAt(still, count, 0)
                        End If
                        My.Settings.uploads &= vbNewLine & up
                        ' The newest link is also stored as the value "Current" under a subkey of
                        ' HKEY_CURRENT_USER\Software, which is created if missing.
                        Dim SubKey As Microsoft.Win32.RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey("Software", True).CreateSubKey("PixUploader", Microsoft.Win32.RegistryKeyPermissionCheck.ReadWriteSubTree)

                        SubKey.SetValue("Current", up)
                        NewLinx.Items.Add(up) : up = "" : idx += 1
                    End If

                End If

            Next
            through = True
            Me.Invoke(inv, Cancel, False)

            ' err is a 1-based Collection and dfiles is 0-based, so err(n) goes to dfiles(n - 1);
            ' without autoretry the user is told to press Retry.
            If err.Count > 0 And Autoretry.Checked = False Then
                MsgBox("Some Images were not uploaded, please click Retry ...", MsgBoxStyle.SystemModal)
                ReDim dfiles(err.Count - 1)
                For n = 1 To err.Count
                    dfiles(n - 1) = err(n)
                Next
            ElseIf err.Count > 0 Then
                ReDim dfiles(err.Count - 1)
                For n = 1 To err.Count
                    dfiles(n - 1) = err(n)
                Next
                Me.Invoke(inv, Cancel, True)
                Me.Invoke(inv, Retry, False)
                ' With autoretry on, a new UploadAsync thread gets the failed files, and then this
                ' thread aborts itself, so the status code after this block is not reached on this
                ' path.
                thread1 = New Threading.Thread(AddressOf UploadAsync)
                thread1.Name = "thread" & tid.ToString
                thread1.Start(dfiles)

                Me.Invoke(inv, Retry, False)
                Me.Invoke(inv, Cancel, True)
                Me.Invoke(inv, Throbber, True)
                Thread.CurrentThread.Abort()
            End If

            If err.Count = 0 Then
                If minimode = False Then
                    ' The count shown is firstcount, set when the batch started; the closing ")"
                    ' is added by a second Invoke after the system sound.
                    Me.Invoke(inv, Lbl, "Successfully Uploaded (" & firstcount.ToString & " File" & If(firstcount > 1, "s", ""))
                    My.Computer.Audio.PlaySystemSound(Media.SystemSounds.Asterisk)
                    Me.Invoke(inv, Lbl, Lbl.Text & ")")
                    idx = 0
                Else
                    My.Computer.Audio.PlaySystemSound(Media.SystemSounds.Asterisk)
                    Me.Invoke(inv, Lbl, sel.Count.ToString & " OK")
                End If
            Else
                ' Reached only when files failed and autoretry is off: err is cleared for the next
                ' run and Retry is enabled.
                Me.Invoke(inv, Lbl, "Retry!") : err = New Collection
                Me.Invoke(inv, Retry, True)
            End If
            Return True
        Catch ex As Exception
            log("imageshackupload : " & ex.Message)
            ' Only an exception whose Source is System.Drawing produces the visible message;
            ' others are only logged.
            If ex.Source = "System.Drawing" Then
                Me.Invoke(inv, Throbber, False)
                Me.Invoke(inv, Lbl, "")
                MsgBox(" The image couldn't be uploaded, try saving to disk if the image is from the web")
            End If
        End Try
        Return True
    End Function


    ''' <summary>
    ''' Starts uploading one image given by path or web address; with imgname Nothing it reuses the
    ''' current dfiles list.
    ''' </summary>
    Public Sub carry(ByVal imgname As String, ByVal pth As String)
        'begin anew with another list of images
        Pict.BringToFront()
        If imgname = Nothing Then
            ' With no name given, dfiles is kept as is and its first entry is shown in the
            ' preview.
            Pict.ImageLocation = dfiles(0)
        Else

            ' A path with a scheme ("://") is a web address. The name after the last "/" or "\"
            ' ("http://a/b/pic.png" gives "pic.png") is downloaded into the temp folder by
            ' BackgroundWorker1, and no upload starts here.
            If pth.Contains("://") Then
                'from web
                Dim x As String = pth
                imgname = x.Substring(x.Replace("\", "/").LastIndexOf("/") + 1)
                pth = Path.GetTempPath & imgname
                Dim arg As String() = {x, pth}
                BackgroundWorker1.RunWorkerAsync(arg)
                Exit Sub
            ElseIf My.Computer.FileSystem.FileExists(pth) Then
                ' A local file becomes a one-item dfiles list; a missing path returns without
                ' starting anything.
                ReDim dfiles(0) : dfiles(0) = pth : Pict.ImageLocation = pth
            ElseIf My.Computer.FileSystem.FileExists(pth) = False Then
                Exit Sub
            End If
        End If
        ' If an upload is running, the files it has not finished (still) go first and the new ones
        ' are appended: still 3 and dfiles 2 give 5 entries, new ones at 3 and 4. The running
        ' thread is then aborted and a fresh one takes the merged list.
        If thread1.ThreadState = Threading.ThreadState.Running Then
            If still IsNot Nothing Then
                Dim cnt As Integer = still.Count
                Dim tmp As String() = dfiles.Clone
                ReDim Preserve still(dfiles.Length - 1 + still.Length)
                tmp.CopyTo(still, cnt)
                dfiles = still.Clone
            End If
            thread1.Abort()

        End If
        'continue with another batch of uploads
        thread1 = New Threading.Thread(AddressOf UploadAsync)
        If dfiles IsNot Nothing Then
            ' firstcount is the count reported in the success message when the batch ends.
            firstcount = dfiles.Count
        End If
        thread1.Start(dfiles)

        Cancel.BringToFront()
        Cancel.Visible = True
        Throbber.Visible = True
    End Sub

    ''' <summary>
    ''' Starts an upload of the files picked in the dialog, merging in any still pending from a
    ''' running upload, just as carry does.
    ''' </summary>
    Private Sub browse_click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click, Button2.Click, Button3.Click
        If Browse.ShowDialog = DialogResult.OK Then
            sel = Browse.FileNames
            If thread1.ThreadState = Threading.ThreadState.Running Then
                If still IsNot Nothing Then
                    Dim cnt As Integer = still.Count
                    Dim tmp As String() = sel.Clone
                    ReDim Preserve still(sel.Length - 1 + still.Length)
                    tmp.CopyTo(still, cnt)
                    sel = still.Clone
                End If
                thread1.Abort()

            End If
            thread1 = New Thread(AddressOf UploadAsync)
            firstcount = sel.Count

            thread1.Start(sel)
            ' allcount holds the size of the whole list, pending files included.
            allcount = sel.Count
            Cancel.BringToFront()
            Cancel.Visible = True
            Throbber.Visible = True
        End If
    End Sub

    Private Sub TextBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DLink.Click
        ' A click selects the whole link; if there is none yet the file dialog opens, and any link
        ' present is then copied to the clipboard.
        DLink.SelectionStart = 0 : DLink.SelectionLength = DLink.TextLength
        If DLink.Text = "" Then
            browse_click(Browse, EventArgs.Empty)
        End If
        If DLink.Text <> "" Then
            Clipboard.SetText(DLink.Text) : Lbl.Text = "Link Copied"
        End If
    End Sub

    Private Sub Main_Click(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseClick
        ' Only a middle click in mini mode toggles opacity, between fully opaque and 0.7.
        If e.Button = Windows.Forms.MouseButtons.Middle And minimode = True Then
            If Me.Opacity < 1 Then
                Me.Opacity = 1
            Else
                Me.Opacity = 0.7
            End If
        End If
    End Sub

    Private Sub Form1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragEnter
        ' Both HTML and file-list drags are accepted; other formats leave the drop effect
        ' unchanged.
        If e.Data.GetDataPresent(DataFormats.Html) Then
            e.Effect = DragDropEffects.All
        End If
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.All
        End If
    End Sub

    ''' <summary>
    ''' Takes the same {url, path} pair carry builds for BackgroundWorker1 and downloads the URL to
    ''' that path with a 10000 ms timeout, no progress UI and overwrite on. Any error is swallowed
    ''' and nothing is returned.
    ''' </summary>
    Function dlimage(ByVal obj As String()) As Object
        Try
            Dim imgurl As String = obj(0)
            Dim file As String = obj(1)
            My.Computer.Network.DownloadFile(imgurl, file, "", "", False, 10000, True)
        Catch ex As Exception

        End Try
    End Function


End Class
