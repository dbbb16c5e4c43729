Imports PixUploader

<Collection("program")>
Public Class WindowTests

    Private Shared Function Click(ByVal button As MouseButtons) As MouseEventArgs
        ' One click of the given button at (5,5).
        Return New MouseEventArgs(button, 1, 5, 5, 0)
    End Function

    <Fact>
    Public Sub MiniModeAndBackRestoresTheLayout()
        Dim form As Main_Form = UploadTests.Ready()
        Dim file As String = Picture("mini.png", Color.Khaki)
        ' A 60 by 40 picture in the box, to show that mini mode enlarges the box but not the
        ' image.
        UI(Sub() form.Pict.ImageLocation = file)
        UI(Sub() form.Mini.PerformClick())
        ' minimode is read without Invoke; the UI call above has already returned.
        Assert.True(form.minimode)
        Assert.Equal(FormBorderStyle.None, Ask(Function() form.FormBorderStyle))
        Assert.True(Ask(Function() form.TopMost))
        Assert.Equal(0.7, Ask(Function() form.Opacity), 2)
        Assert.Equal(New Point(10, 20), Ask(Function() form.p.Location))
        Assert.Equal(New Size(120, 100), Ask(Function() form.Pict.Size))
        Assert.Equal(New Size(60, 40), Ask(Function() form.Pict.Image.Size))
        ' The transparency item turns the 0.7 opacity up to 1.
        UI(Sub() form.TransparencyOnOffToolStripMenuItem.PerformClick())
        Assert.Equal(1.0, Ask(Function() form.Opacity), 2)
        ' A middle click on the window switches the transparency, a left click does not.
        UI(Sub() CallMember(form, "OnMouseClick", Click(MouseButtons.Middle)))
        Assert.Equal(0.7, Ask(Function() form.Opacity), 2)
        UI(Sub() CallMember(form, "OnMouseClick", Click(MouseButtons.Left)))
        Assert.Equal(0.7, Ask(Function() form.Opacity), 2)
        ' Normal mode puts the picture box and p back at (68,58) and shows the recent-uploads link
        ' again.
        UI(Sub() CallMember(form, "NormalModeToolStripMenuItem_Click", form, EventArgs.Empty))
        Assert.False(form.minimode)
        Assert.False(Ask(Function() form.TopMost))
        Assert.Equal(New Point(68, 58), Ask(Function() form.Pict.Location))
        Assert.Equal(New Point(68, 58), Ask(Function() form.p.Location))
        Assert.Equal(New Size(60, 40), Ask(Function() form.Pict.Image.Size))
        Assert.True(Ask(Function() form.recently_uploaded.Visible))
    End Sub

    <Fact>
    Public Sub TheLockPictureKeepsTheWindowOnTop()
        Dim form As Main_Form = App()
        ' The lock picture shares the login pictures' mouse-up handler; each left click flips
        ' TopMost.
        UI(Sub() CallMember(form, "login_mup", form.alwz, Click(MouseButtons.Left)))
        Assert.True(Ask(Function() form.TopMost))
        UI(Sub() CallMember(form, "login_mup", form.alwz, Click(MouseButtons.Left)))
        Assert.False(Ask(Function() form.TopMost))
    End Sub

    <Fact>
    Public Sub TheLinkIsCopiedFromTheBoxAndThePicture()
        Dim form As Main_Form = UploadTests.Ready(2)
        Dim file As String = Picture("copied.png", Color.Pink)
        UI(Sub() form.carry(" ", file))
        Dim link As String = UploadTests.Uploaded(form, file)
        ' Other text is set first so each copy below can be seen to replace it.
        UI(Sub() Clipboard.SetText("other"))
        ' A right click on the picture leaves the clipboard as it was; a left click copies the
        ' link.
        UI(Sub() CallMember(form, "Pict_Click", form.Pict, Click(MouseButtons.Right)))
        Assert.Equal("other", Ask(Function() Clipboard.GetText()))
        UI(Sub() CallMember(form, "Pict_Click", form.Pict, Click(MouseButtons.Left)))
        Assert.Equal(link, Ask(Function() Clipboard.GetText()))
        UI(Sub() Clipboard.SetText("other"))
        ' Clicking the link box copies too and reports it in the label.
        UI(Sub() CallMember(form, "TextBox1_Click", form.DLink, EventArgs.Empty))
        Assert.Equal(link, Ask(Function() Clipboard.GetText()))
        Assert.Equal("Link Copied", Ask(Function() form.Lbl.Text))
    End Sub

    <Fact>
    Public Sub TheUpDownListShowsEachLinkOfTheSession()
        Dim form As Main_Form = UploadTests.Ready(1)
        Dim first As String = Picture("first.png", Color.Black), second As String = Picture("second.png", Color.Blue)
        UI(Sub() form.carry(" ", first))
        Dim link1 As String = UploadTests.Uploaded(form, first)
        ' Ready clears the labels so the second Uploaded waits for the second upload.
        UploadTests.Ready(1)
        UI(Sub() form.carry(" ", second))
        UploadTests.Uploaded(form, second)
        Dim index As Integer = Ask(Function() form.NewLinx.Items.IndexOf(link1))
        UI(Sub() form.NewLinx.SelectedIndex = index)
        Assert.Equal(link1, Ask(Function() form.Pict.ImageLocation))
        ' The label counts from 1, so index 0 reads "Image Displayed 1/" followed by the list's
        ' count.
        Assert.Equal("Image Displayed " & (index + 1) & "/" & Ask(Function() form.NewLinx.Items.Count), Ask(Function() form.Lbl.Text))
    End Sub

    <Fact>
    Public Sub AutoCopyPutsEachUploadsLinkOnTheClipboard()
        ' Restored in Finally so that no later upload changes the clipboard.
        PixUploader.My.Settings.autocopy = True
        Try
            For Each name As String In {"auto1.png", "auto2.png"}
                Dim form As Main_Form = UploadTests.Ready(1)
                Dim file As String = Picture(name, Color.Khaki)
                UI(Sub() form.carry(" ", file))
                ' Each upload's link replaces the one before it on the clipboard.
                Assert.Equal(UploadTests.Uploaded(form, file), Ask(Function() Clipboard.GetText()))
            Next
        Finally
            PixUploader.My.Settings.autocopy = False
        End Try
    End Sub

    <Fact>
    Public Sub MinimizingHidesToTheTrayWhenSetTo()
        Dim form As Main_Form = App()
        Try
            ' The window manager minimizes the window a moment later.
            PixUploader.My.Settings.tray = 0
            UI(Sub() form.WindowState = FormWindowState.Minimized)
            Assert.True(WaitUntil(Function() Ask(Function() form.WindowState) = FormWindowState.Minimized))
            Assert.True(Ask(Function() form.Visible))
            Assert.False(Ask(Function() form.NotifyIcon1.Visible))
            UI(Sub() form.WindowState = FormWindowState.Normal)
            Assert.True(WaitUntil(Function() Ask(Function() form.WindowState) = FormWindowState.Normal))
            ' With tray 1, minimizing hides the window and shows the tray icon.
            PixUploader.My.Settings.tray = 1
            UI(Sub() form.WindowState = FormWindowState.Minimized)
            Assert.True(WaitUntil(Function() Not Ask(Function() form.Visible)))
            Assert.True(Ask(Function() form.NotifyIcon1.Visible))
        Finally
            PixUploader.My.Settings.tray = 0
            ' The tray icon's double-click handler, run with no event data, brings the window back
            ' for later tests.
            UI(Sub() CallMember(form, "NotifyIcon1_MouseDoubleClick", form.NotifyIcon1, Nothing))
        End Try
    End Sub

    <Fact>
    Public Sub ClosingHidesToTheTrayAndTheTrayMenusCloseEnds()
        Dim form As Main_Form = App()
        ' With tray 2, closing hides the window to the tray instead of ending it.
        PixUploader.My.Settings.tray = 2
        Try
            UI(Sub() form.Close())
            Assert.False(Ask(Function() form.Visible))
            Assert.True(Ask(Function() form.NotifyIcon1.Visible))
            ' The Show item is reached through its private backing field.
            UI(Sub() CType(GetField(form, "_ShowToolStripMenuItem"), ToolStripMenuItem).PerformClick())
            Assert.True(Ask(Function() form.Visible))
            ' A second window of the program, so that this run goes on: the tray menu's Close ends it.
            PixUploader.My.Settings.im_usr = ""
            Dim second As Main_Form = Ask(Function()
                                              Dim window As New Main_Form()
                                              window.Show()
                                              Return window
                                          End Function)
            UI(Sub() CallMember(second, "CloseToolStripMenuItem_Click", second, EventArgs.Empty))
            ' The tray menu's Close disposes the second window while the first one stays running.
            Assert.True(Ask(Function() second.IsDisposed))
        Finally
            PixUploader.My.Settings.tray = 0
        End Try
    End Sub

    <Fact>
    Public Sub RemovingOneOfTheNewest20KeepsEveryOtherStoredLinkInOrder()
        Dim form As Main_Form = App()
        ' 55 stored links, each with a line break in front, oldest first; the newest is links(54).
        Dim links As String() = Enumerable.Range(1, 55).Select(Function(i) "http://imagik.fr/uploads/gone" & i).ToArray()
        PixUploader.My.Settings.uploads = String.Concat(links.Select(Function(link) vbNewLine & link))
        UI(Sub() form.recently_uploaded.PerformClick())
        Dim recent As Recent = Ask(Function() PixUploader.My.MyProject.Forms.Recent)
        ' The window shows only the newest 20 links.
        Assert.Equal(20, Ask(Function() recent.P.Controls.Count))
        ' Control 1 is the second newest, links(53); a middle click removes it.
        UI(Sub() CallMember(recent, "Mouse_Down", recent.P.Controls(1), Click(MouseButtons.Middle)))
        UI(Sub() recent.Close())
        ' Split on both CR and LF and dropping empty entries reads the list whatever line break
        ' was stored.
        Dim kept As String() = PixUploader.My.Settings.uploads.Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries)
        Assert.Equal(links.Where(Function(link) link <> links(53)), kept)
    End Sub

    <Fact>
    Public Sub RecentImagesShowsTheStoredLinksNewestFirst()
        Dim form As Main_Form = UploadTests.Ready(3)
        Dim older As String = Picture("older.png", Color.Brown), newer As String = Picture("newer.png", Color.Cyan)
        ' An empty list, so the window afterwards holds only this test's two links.
        PixUploader.My.Settings.uploads = ""
        UI(Sub() form.carry(" ", older))
        Dim link1 As String = UploadTests.Uploaded(form, older)
        UploadTests.Ready(3)
        UI(Sub() form.carry(" ", newer))
        Dim link2 As String = UploadTests.Uploaded(form, newer)
        UI(Sub() form.recently_uploaded.PerformClick())
        Dim recent As Recent = Ask(Function() PixUploader.My.MyProject.Forms.Recent)
        Dim boxes = Function() Ask(Function() recent.P.Controls.OfType(Of PictureBox).Select(Function(b) b.ImageLocation).ToArray())
        ' Boxes are ordered newest first, so the second upload comes before the first.
        Assert.Equal({link2, link1}, boxes())
        Assert.Equal("2 Images", Ask(Function() recent.Label2.Text))
        ' A left click copies a link, a middle click removes one.
        Dim first As PictureBox = Ask(Function() recent.P.Controls(0))
        ' A left click's mouse-up copies that box's link.
        UI(Sub() CallMember(recent, "Mouse_Up", first, Click(MouseButtons.Left)))
        Assert.Equal(link2, Ask(Function() Clipboard.GetText()))
        ' A middle click's mouse-down removes the box and its stored link.
        UI(Sub() CallMember(recent, "Mouse_Down", first, Click(MouseButtons.Middle)))
        Assert.Equal({link1}, boxes())
        ' The list written back reads back the same from the settings file, as at the next start.
        PixUploader.My.Settings.Save()
        ' Saving and reloading proves that the shortened list was written to the settings.
        PixUploader.My.Settings.Reload()
        UI(Sub() recent.Close())
        UI(Sub() form.recently_uploaded.PerformClick())
        recent = Ask(Function() PixUploader.My.MyProject.Forms.Recent)
        Assert.Equal({link1}, boxes())
        ' Remove all, after Ok, empties the list, and Refresh builds it again.
        Reply = "OK"
        UI(Sub() recent.Button1.PerformClick())
        Reply = "Yes"
        Assert.Equal("No Images", Ask(Function() recent.Label2.Text))
        Assert.Equal("", PixUploader.My.Settings.uploads)
        ' As the settings file gives the list back at the next start under Mono.
        PixUploader.My.Settings.uploads = link1 & vbLf & link2
        UI(Sub() recent.Button1.PerformClick())
        Assert.Equal({link2, link1}, boxes())
        UI(Sub() recent.Close())
    End Sub

End Class
