Imports System.Collections.ObjectModel
Imports System.IO
Imports System.Net
Imports Microsoft.VisualBasic.ApplicationServices
Imports PixUploader

<Collection("program")>
Public Class UploadTests

    ' Chooses the host and clears what the last upload left, as a new session would show it.
    Public Shared Function Ready(Optional ByVal host As Integer = 0) As Main_Form
        Dim form As Main_Form = App()
        UI(Sub()
               form.HostSelect.SelectedIndex = host
               ' Both texts are cleared so that Finished and Uploaded see only what the next
               ' upload writes.
               form.Lbl.Text = ""
               form.DLink.Text = ""
           End Sub)
        ' Logo settings are cleared so that uploaded bytes can match the source file exactly.
        PixUploader.My.Settings.logo = ""
        PixUploader.My.Settings.logotext = ""
        Return form
    End Function

    Public Shared Function Finished(ByVal form As Main_Form) As Boolean
        Return WaitUntil(Function() Ask(Function() form.Lbl.Text).StartsWith("Successfully Uploaded"), 30)
    End Function

    ' The link shown for a finished upload of file: the stand-in serves the file's bytes there, the picture
    ' box shows it, the up/down list, the stored uploads and the registry hold it.
    Public Shared Function Uploaded(ByVal form As Main_Form, ByVal file As String) As String
        Assert.True(Finished(form), "no upload finished: " & Ask(Function() form.Lbl.Text))
        Dim link As String = Ask(Function() form.DLink.Text)
        ' The bytes served at the link must equal the file's, so nothing changed the picture on
        ' the way.
        Assert.Equal(IO.File.ReadAllBytes(file), Fetch(link))
        Assert.Equal(link, Ask(Function() form.Pict.ImageLocation))
        Assert.Contains(link, Ask(Function() form.NewLinx.Items.Cast(Of Object).Select(Function(i) CStr(i)).ToList()))
        ' New links are added to the end of uploads, each one after a line break.
        Assert.EndsWith(vbNewLine & link, PixUploader.My.Settings.uploads)
        Assert.Equal(link, Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\PixUploader").GetValue("Current"))
        Return link
    End Function

    Public Shared Function UploadByCommandLine(ByVal form As Main_Form, ByVal argument As String) As String
        Dim application As Object = Ask(Function() PixUploader.My.MyProject.Application)
        ' The startup handler is given the argument as the program's own start would pass it.
        UI(Sub() CallMember(application, "MyApplication_Startup", application, New StartupEventArgs(New ReadOnlyCollection(Of String)({argument}))))
        Return Uploaded(form, argument)
    End Function

    <Fact>
    Public Sub BrowseUploadsTheChosenFiles()
        Dim form As Main_Form = Ready()
        Dim first As String = Picture("browse1.png", Color.Navy), second As String = Picture("browse2.png", Color.Olive)
        ' BeginInvoke, not UI, because the file dialog blocks the UI thread until it closes.
        form.BeginInvoke(New MethodInvoker(AddressOf form.Button1.PerformClick))
        Dim dialog As Form = Nothing
        Assert.True(WaitUntil(Function()
                                  ' The dialog's window is read from a private field; the loop
                                  ' waits until it is shown.
                                  dialog = TryCast(GetField(form.Browse, "form"), Form)
                                  Return dialog IsNot Nothing AndAlso dialog.Visible
                              End Function), "the file dialog did not open")
        dialog.Invoke(Sub()
                          ' Two quoted names in one text select both files.
                          CType(GetField(form.Browse, "fileNameComboBox"), ComboBox).Text = """" & first & """ """ & second & """"
                          CType(GetField(form.Browse, "openSaveButton"), Button).PerformClick()
                      End Sub)
        Assert.True(Finished(form))
        Assert.Equal("Successfully Uploaded (2 Files)", Ask(Function() form.Lbl.Text))
        ' The last two stored links, newest first, belong to the second and then the first file.
        Dim links As List(Of String) = PixUploader.My.Settings.uploads.Split({vbNewLine}, StringSplitOptions.None).Reverse().Take(2).ToList()
        Assert.Equal(New Byte()() {IO.File.ReadAllBytes(second), IO.File.ReadAllBytes(first)}, links.Select(AddressOf Fetch).ToArray())
    End Sub

    <Fact>
    Public Sub DroppedFilesAreUploaded()
        Dim form As Main_Form = Ready()
        Dim file As String = Picture("dropped.png", Color.Teal)
        Dim drop As New DragEventArgs(New DataObject(DataFormats.FileDrop, New String() {file}), 0, 0, 0, DragDropEffects.All, DragDropEffects.All)
        ' The drop handler is run directly with a file list, as a drag from a file manager gives
        ' it.
        UI(Sub() CallMember(form, "OnDragDrop", drop))
        Uploaded(form, file)
    End Sub

    <Fact>
    Public Sub APathOnTheCommandLineIsUploaded()
        Dim form As Main_Form = Ready()
        Dim file As String = Picture("argument.png", Color.Maroon)
        Dim link As String = UploadByCommandLine(form, file)
        Assert.StartsWith("http://img", link)
        Assert.EndsWith(".png", link)
    End Sub

    <Fact>
    Public Sub APixLinkToASecondLaunchIsDownloadedAndUploaded()
        Dim form As Main_Form = Ready()
        Dim file As String = Picture("web.png", Color.Purple)
        Dim web As String = UploadByCommandLine(form, file)
        ' Ready clears the labels again, so Uploaded waits for the upload that the pix: link
        ' starts.
        Ready()
        Dim application As Object = Ask(Function() PixUploader.My.MyProject.Application)
        ' The pix: prefix on the link is what the second launch is given, as the registered
        ' protocol passes it.
        Dim launch As New StartupNextInstanceEventArgs(New ReadOnlyCollection(Of String)({"pix:" & web}), True)
        UI(Sub() CallMember(application, "MyApplication_StartupNextInstance", application, launch))
        Dim link As String = Uploaded(form, file)
        ' The picture is uploaded again under a new link, not handed back under the old one.
        Assert.NotEqual(web, link)
    End Sub

    <Fact>
    Public Sub AnImageDraggedFromAWebPageIsDownloadedAndUploaded()
        Dim form As Main_Form = Ready()
        Dim file As String = Picture("page.png", Color.Olive)
        Dim web As String = UploadByCommandLine(form, file)
        Ready()
        ' An HTML fragment with an img tag, as a browser puts it on the drag data.
        Dim drop As New DragEventArgs(New DataObject(DataFormats.Html, "<p><img src=""" & web & """ alt=""page""></p>"), 0, 0, 0, DragDropEffects.All, DragDropEffects.All)
        UI(Sub() CallMember(form, "OnDragDrop", drop))
        Assert.NotEqual(web, Uploaded(form, file))
    End Sub

    <Theory>
    <InlineData(0, "http://img")>
    <InlineData(1, "http://www.easy-upload.net/images/")>
    <InlineData(2, "http://pic.leech.it/i/")>
    <InlineData(3, "http://imagik.fr/uploads/")>
    Public Sub EachHostTakesTheUpload(ByVal host As Integer, ByVal address As String)
        Dim form As Main_Form = Ready(host)
        Dim file As String = Picture("host" & host & ".png", Color.Coral)
        UI(Sub() form.carry(" ", file))
        ' Each host index gives links beginning with that host's address.
        Assert.StartsWith(address, Uploaded(form, file))
    End Sub

    <Fact>
    Public Sub EachHostsPageGivesItsLink()
        Dim form As Main_Form = App()
        ' Runs one of the form's private page parsers on a page text and returns the direct link
        ' it finds.
        Dim read = Function(name As String, page As String) Ask(Function() CType(CallMember(form, name, page), ReturnedURLs).DirectLinkURL)
        ' The link is taken from the input value, not from the earlier home link.
        Assert.Equal("http://img1.imageshack.us/img1/5/a.png", read("GetReturnedURLsFromHTMLRta", "<a href=""http://imageshack.us"">home</a> <input value=""http://img1.imageshack.us/img1/5/a.png""> Direct link"))
        ' The thumbnail name 42 becomes the uploads link ending in 42.
        Assert.Equal("http://imagik.fr/uploads/42", read("GetReturnedURLsFromHTMLRta2", "<img src=""http://imagik.fr/thumb/42.jpg"">"))
        ' With an x before the number, no link is found.
        Assert.Null(read("GetReturnedURLsFromHTMLRta2", "<img src=""http://imagik.fr/thumb/x42.jpg"">"))
        Assert.Equal("http://e.net/1.gif", read("GetReturnedURLsFromHTMLRta3", "[url=http://e.net][img]http://e.net/1.gif[/img][/url]"))
        ' The [IMG] inside [URL] is taken, not the earlier one that stands alone.
        Assert.Equal("http://p.it/2.bmp", read("GetReturnedURLsFromHTMLRta4", "[IMG]http://old[/IMG] [URL=x][IMG]http://p.it/2.bmp[/IMG][/URL]"))
        Assert.Null(read("GetReturnedURLsFromHTMLRta", ""))
    End Sub

    <Fact>
    Public Sub AFailedUploadAsksForRetryAndRetryUploadsIt()
        Dim form As Main_Form = Ready()
        Dim file As String = Picture("retry.png", Color.Gold)
        Dim proxy As IWebProxy = WebRequest.DefaultWebProxy
        WebRequest.DefaultWebProxy = New WebProxy("http://127.0.0.1:9")
        Try
            UI(Sub() form.carry(" ", file))
            Assert.True(WaitUntil(Function() Ask(Function() form.Retry.Enabled)), "no retry asked")
        Finally
            WebRequest.DefaultWebProxy = proxy
        End Try
        Assert.Contains(Messages, Function(m) m.StartsWith("Some Images were not uploaded"))
        Assert.Equal("Retry!", Ask(Function() form.Lbl.Text))
        ' The private list holds one file for the retry, with the same bytes as the picture.
        Dim failed As String() = GetField(form, "dfiles")
        Assert.Single(failed)
        Assert.Equal(IO.File.ReadAllBytes(file), IO.File.ReadAllBytes(failed(0)))
        ' Retry runs with the working proxy, so the upload now finishes.
        UI(Sub() form.Retry.PerformClick())
        Uploaded(form, file)
    End Sub

End Class
