' Handles the main window's own events: what is dropped on it, closing and minimizing to the tray,
' first-time setup on load, and switching between the full layout and a small borderless mini
' mode. Dropped files go straight to carry. An image dragged from a web page is first downloaded
' into the temp folder on BackgroundWorker1: DoWork sets the shared Pathfile, and
' RunWorkerCompleted then passes it on to carry on the UI thread. The dfiles, thread1, minimode
' and through fields are shared with Retry, Cancel and the restore handlers.
Imports System.IO
Imports Microsoft.Win32
Imports System.Threading

Partial Public Class Main_Form
    Inherits System.Windows.Forms.Form

    Private Sub Form1_DragDrop(ByVal sender As Object, ByVal e As DragEventArgs) Handles Me.DragDrop
        Try
            ' dfiles keeps the dropped paths so Retry_Click can start the upload again with the
            ' same files. It is Nothing when the drop carries no file list.
            dfiles = CType(e.Data.GetData(DataFormats.FileDrop), String())
            ' A browser drag of a picture carries HTML. When present, it takes precedence over the
            ' file list and the image is fetched from its URL.
            Dim html As String = CType(e.Data.GetData(DataFormats.Html, False), String)
            Dim Rx As String = Nothing
            Dim fn As String = " "
            Dim localPath As String = ""
            Dim imtemp As String = Nothing
            If html <> Nothing Then
                ' Takes the first img tag. If the HTML has none, IndexOf returns -1, Substring
                ' throws and the Catch below resets the UI.
                imtemp = html.Substring(html.IndexOf("<img "))
                imtemp = imtemp.Substring(imtemp.IndexOf("src=") + 4)
                imtemp = imtemp.Substring(1, imtemp.IndexOf(imtemp(0), 1) - 1)

                ' The temp file keeps the name after the last slash or backslash, e.g. a.png saved as
                ' the temp folder plus a.png, so it stays in the temp folder.
                Rx = imtemp.Substring(imtemp.Replace("\", "/").LastIndexOf("/") + 1)
                Dim Fmimg As Imaging.ImageFormat = Imaging.ImageFormat.Jpeg
                ' The format is picked from the last three characters and matched
                ' case-sensitively. A name ending in PNG or jpeg keeps the Jpeg default.
                Dim Fm As String = imtemp.Substring(imtemp.Length - 3)
                Select Case Fm
                    Case "bmp"
                        Fmimg = Imaging.ImageFormat.Bmp
                        Exit Select
                    Case "jpg"
                        Fmimg = Imaging.ImageFormat.Jpeg
                        Exit Select
                    Case "gif"
                        Fmimg = Imaging.ImageFormat.Gif
                        Exit Select
                    Case "png"
                        Fmimg = Imaging.ImageFormat.Png
                        Exit Select

                End Select
                _mainthrobber.BackColor = Color.Transparent
                _mainthrobber.Visible = True
                fn = Path.GetTempPath() & Rx
                Dim args() As String = {imtemp, fn}
                ' The download runs off the UI thread. Exit Sub stops carry from running now,
                ' because RunWorkerCompleted calls it once Pathfile is set.
                BackgroundWorker1.RunWorkerAsync(args)
                Exit Sub
            End If


            ' Plain file drop: carry gets no arguments here, so the paths reach it only through
            ' dfiles.
            carry(Nothing, Nothing)
        Catch ex As Exception
            log("Drop : " & ex.Message)
            ' Any failure hides the throbber, clears the status, and enables Retry so the drop can
            ' be repeated.
            _mainthrobber.Visible = False
            Lbl.Text = ""
            Retry.Enabled = True
        End Try

    End Sub
    Private Sub BackgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork

        'Retrieve image from argument sent when we called RunWorkerAsync
        Dim args() As String = e.Argument
        Dim imtemp1 As String = args(0)
        Dim fn1 As String = args(1)
        Try
            Try

                If My.Computer.FileSystem.FileExists(fn1) Then
                    ' An older copy of the same name is removed before the download.
                    My.Computer.FileSystem.DeleteFile(fn1)
                End If
                ' The arguments are no user name or password, no progress dialog, a 10000 ms
                ' connection timeout, and overwrite allowed.
                My.Computer.Network.DownloadFile(imtemp1, fn1, "", "", False, 10000, True)
            Catch ex As Exception
                ' If saving under the image's own name fails, one more attempt saves under a fixed
                ' name in the temp folder. A second failure goes to the outer Catch.
                fn1 = Path.GetTempPath() & "now"
                My.Computer.Network.DownloadFile(imtemp1, fn1, "", "", False, 10000, True)


            End Try


            ' Pathfile is the field RunWorkerCompleted hands to carry. It must be set before
            ' DoWork returns.
            Pathfile = fn1
        Catch ex As Exception

            ' On OK, the URL itself is passed on instead of a local file. On Cancel, an empty path
            ' is passed.
            If MsgBox("A problem occured, check your connection!" & vbCrLf & "Please Click OK to retry ...", MsgBoxStyle.OkCancel, "Pix Uploader") = MsgBoxResult.Ok Then
                Pathfile = imtemp1
            Else
                Pathfile = ""
                fn1 = ""
            End If
        End Try

    End Sub


    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        ' Raised on the UI thread after DoWork ends, so carry can touch controls.
        carry(" ", Pathfile)
    End Sub

    Private Sub main_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Saves the chosen host so Form1_Load can restore it next start.
        My.Settings.defaulthost = HostSelect.Text
        ' Disposes the ProcessThread objects of threads the system reports as Initialized. Other
        ' threads are not touched.
        For Each procThread As ProcessThread In Process.GetCurrentProcess().Threads
            If procThread IsNot Nothing AndAlso procThread.ThreadState = System.Diagnostics.ThreadState.Initialized Then

                procThread.Dispose()
            End If
        Next
        Config.Close()

        ' With tray 2 or 3 and keepOpen not set, the close is cancelled and the window hides
        ' behind the tray icon. The settings save and Config.Close above still run first.
        If My.Settings.tray > 1 And keepOpen = False Then
            e.Cancel = True
            NotifyIcon1.Visible = True
            Me.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' With tray 1 or 3, minimizing hides the window to the tray icon, as closing does with 2 or 3.
    ''' While the icon shows, the window is in the tray already and is being shown again.
    ''' </summary>
    Private Sub main_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' And does not short-circuit, so all three tests are evaluated on every resize.
        If Me.WindowState = FormWindowState.Minimized And NotifyIcon1.Visible = False And (My.Settings.tray = 1 Or My.Settings.tray = 3) Then
            NotifyIcon1.Visible = True
            Me.Visible = False
        End If
    End Sub

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Windows raises Load once; Mono raises it again each time it makes the window anew (ShowInTaskbar),
        ' which would put back the picture box's first size and picture.
        RemoveHandler MyBase.Load, AddressOf Form1_Load

        ' Lets the window accept the drops handled by Form1_DragDrop.
        Me.AllowDrop = True
        ' The original colours of the user and password fields are taken here, before other code
        ' changes them.
        c1 = usrfield.ForeColor
        If My.Settings.useback = True Then
            Me.BackgroundImage = My.Resources.bkg
        End If
        ' A saved host from main_FormClosing is restored into both host controls. With none saved,
        ' a fixed default is used.
        If My.Settings.defaulthost <> Nothing Then
            HostSelect.Text = My.Settings.defaulthost
            Host.Text = My.Settings.defaulthost
        Else
            HostSelect.Text = "ImageShack"
            Host.Text = "ImageShack"

        End If
        c2 = pwfield.ForeColor
        ' The Tag values act as state markers for the login picture boxes.
        showlogin.Tag = "login"
        log_in.Tag = "out"

        Me.ContextMenuStrip = ContextMenuStrip2
        ContextMenuStrip2.Visible = True
        ToolTip1.SetToolTip(showlogin, "Login to imageshack")
        Pict.Size = New Size(500, 300)
        Pict.Image = My.Resources.init


        Dim regKey1 As Microsoft.Win32.RegistryKey
        Dim regKey As Microsoft.Win32.RegistryKey
        Dim regKeys As Microsoft.Win32.RegistryKey

        ' Registers a pix: URL scheme under HKEY_CLASSES_ROOT. The empty URL Protocol value marks
        ' the key as a URL protocol.
        regKey = My.Computer.Registry.ClassesRoot.CreateSubKey("pix")
        regKey.SetValue("", "URL:pix Protocol")
        regKey.SetValue("URL Protocol", "")

        regKey1 = My.Computer.Registry.ClassesRoot.CreateSubKey("pix").CreateSubKey("shell").CreateSubKey("open").CreateSubKey("command")
        ' Opening a pix: link runs this executable with the whole link as its quoted first
        ' argument.
        regKey1.SetValue("", """" & Application.ExecutablePath & """ ""%1""")
        ' Opened writable under the all-files key so the two context-menu entries can be removed.
        regKeys = My.Computer.Registry.ClassesRoot.OpenSubKey("*").OpenSubKey("shell", True)
        ' DeleteSubKeyTree throws when a key is absent, so the first, which may be gone already, is
        ' deleted without throwing and the second is still reached.
        Try
            regKeys.DeleteSubKeyTree("Upload with PixUploader", False)
            regKeys.DeleteSubKeyTree("Upload with Pix Uploader")
        Catch ex As Exception

        End Try
    End Sub

    Private Sub recently_uploaded_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles recently_uploaded.Click, RecentImagesToolStripMenuItem1.Click, RecentImagesToolStripMenuItem2.Click
        Try
            Recent.Show()
            Recent.WindowState = FormWindowState.Normal
            Recent.TopMost = True
            ' Minimizing raises main_Resize, which with tray 1 or 3 also hides the main window to
            ' the tray.
            Me.WindowState = FormWindowState.Minimized
        Catch ex As Exception
            log(ex.Message)
        End Try
    End Sub

    Private Sub Retry_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Retry.Click
        Try
            ' Stays disabled until a failed drop enables it again.
            Retry.Enabled = False
            If thread1.ThreadState = System.Threading.ThreadState.Running Then

                ' A running upload is aborted before a new thread is started, so two uploads of
                ' the same files do not run at once.
                thread1.Abort()
            End If
            If dfiles.Length > 0 Then

                thread1 = New Thread(AddressOf UploadAsync)
                ' UploadAsync receives the last dropped paths as its start argument.
                thread1.Start(dfiles)
                Cancel.BringToFront()
                Cancel.Visible = True
                Throbber.Visible = True
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub DirectLinkToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DirectLinkToolStripMenuItem.Click, CopyImageLocationToolStripMenuItem.Click
        Try
            If Pict.ImageLocation.StartsWith("http://") Then
                Clipboard.SetText(Pict.ImageLocation)
                Lbl.Text = "Link Copied"
            End If

        Catch ex As Exception
            log("clipboard: " & ex.Message)

        End Try
    End Sub

    Private Sub ContextMenuStrip1_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs)
        Dim PB As PictureBox = CType(ContextMenuStrip1.SourceControl, PictureBox)
        Try
            If PB.ImageLocation.StartsWith("http://") Then

            Else
                e.Cancel = True

            End If
        Catch ex As Exception
            e.Cancel = True
        End Try
    End Sub

    Private Sub Mini_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mini.Click


        ' Mini mode: a small, borderless, always-on-top window at 70% opacity, dragged by M_Down
        ' and M_Move. The tray icon is what brings back the full layout.
        NotifyIcon1.Visible = True
        Pict.Visible = True
        Pict.BringToFront()
        Pict.Location = New Point(10, 20)
        _mainthrobber.Location = New System.Drawing.Point(100, 25)

        Pict.Size = New System.Drawing.Size(120, 100)
        Me.MinimumSize = New Size(140, 130)
        ' Throbber visibility is saved before the hide loop so a running upload still shows after
        ' the switch.
        Dim thVisible As Boolean = Throbber.Visible
        ' Every child control is hidden first. Only the picture and the label are shown again.
        For Each ctl In Me.Controls
            ctl.hide()
        Next
        Pict.Show()
        Pict.SizeMode = PictureBoxSizeMode.Zoom
        Pict.Visible = True
        Pict.Anchor = AnchorStyles.Top Or AnchorStyles.Left
        Lbl.Location = New Point(2, 2)
        Lbl.Show()

        Lbl.Text = ""

        ToolTip1.Active = True
        Me.Size = New Size(140, 120)

        Throbber.Location = New Point(100, -1)
        Throbber.Visible = thVisible

        ref.Visible = True
        Dim rf As New PictureBox()
        rf.Image = My.Resources.refresh()
        rf.BorderStyle = BorderStyle.FixedSingle
        AddHandler rf.MouseLeave, AddressOf Login_MouseLeave
        AddHandler rf.MouseDown, AddressOf login_mdown
        AddHandler rf.MouseUp, AddressOf login_mup
        rf.Name = "refresh"
        rf.Location = New Point(60, 2)

        rf.Anchor = AnchorStyles.Top Or AnchorStyles.Left
        rf.Size = New Point(22, 18)
        rf.Visible = False
        rf.CreateControl()
        rf.Show()
        Me.TopMost = True
        Me.ShowInTaskbar = False
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None

        ' With no border, the form is moved by dragging the picture or the form itself. These
        ' handlers are removed when normal mode returns.
        AddHandler Pict.MouseDown, AddressOf M_Down
        AddHandler Pict.MouseMove, AddressOf M_Move

        AddHandler Me.MouseDown, AddressOf M_Down
        AddHandler Me.MouseMove, AddressOf M_Move
        ' minimode decides what the tray double-click and the form's context menu do.
        minimode = True
        Me.Opacity = 0.7
    End Sub

    Private Sub NotifyIcon1_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseDoubleClick

        Dim thOn As Boolean
        ' Outside mini mode, the window was only hidden to the tray, so showing it again is
        ' enough.
        If minimode = False Then
            Me.Visible = True
            Me.WindowState = FormWindowState.Normal

            NotifyIcon1.Visible = False

        Else

            NotifyIcon1.Visible = False

            ToolTip1.Active = False
            Me.MinimumSize = New Size(350, 300)
            ' Kept across the show loop, which would otherwise leave the throbber visible even
            ' when no upload runs.
            thOn = Throbber.Visible
            For Each ctl In Me.Controls
                ctl.show()
            Next
            Me.Size = New Size(650, 500)
            ' The show loop made every control visible, so the ones that depend on state are
            ' hidden again here.
            Label2.Visible = False
            _thlbl.Visible = False
            If loggdin = False Then
                myimgs.Visible = False
            End If
            If _thlbl.Text = "Logged out" Then

                myimgs.Visible = False
            End If
            _mainthrobber.Visible = False
            _mainthrobber.Location = New Point(538, 67)
            Me.ShowInTaskbar = True
            Host.Visible = False
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable
            Pict.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
            Pict.Location = New System.Drawing.Point(68, 58)
            Pict.Size = New Size(500, 338)
            Pict.SizeMode = PictureBoxSizeMode.CenterImage
            RemoveHandler Pict.MouseDown, AddressOf M_Down
            RemoveHandler Pict.MouseMove, AddressOf M_Move

            RemoveHandler Me.MouseDown, AddressOf M_Down
            RemoveHandler Me.MouseMove, AddressOf M_Move
            Throbber.Location = New System.Drawing.Point(Me.Width - 50, 14)
            ref.Visible = False
            Lbl.Location = New System.Drawing.Point(342, 18)
            Me.CenterToScreen()
            minimode = False
            ' Opacity values above 1.0 count as fully opaque, so this undoes the 0.7 of mini mode.
            Me.Opacity = 100
            Me.WindowState = FormWindowState.Normal

            ' alwz keeps its pressed border, because Login_MouseLeave does not handle it. A border
            ' means the window should stay on top.
            If alwz.BorderStyle = BorderStyle.None Then
                Me.TopMost = False
            End If
            Throbber.Visible = thOn
            Me.Size = New Size(650, 500)
            recently_uploaded.Refresh()
            recently_uploaded.BringToFront()
        End If
    End Sub

    Private Sub RecentImagesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RecentImagesToolStripMenuItem.Click
        Try
            ' Unlike recently_uploaded_Click, this leaves the main window's state unchanged.
            Recent.Show()

        Catch ex As Exception

        End Try


    End Sub

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        Try
            ' The reset happens only when the upload thread reports exactly Running. idx goes back
            ' to 0 with the status cleared.
            If thread1.ThreadState = System.Threading.ThreadState.Running Then
                thread1.Abort()
                Lbl.Text = ""
                idx = 0
                Cancel.Visible = False
                Throbber.Visible = False
            End If
        Catch ex As Exception
            log("Cancel :" & ex.Message)
            Throbber.Visible = False
            Lbl.Text = ""

        End Try

    End Sub


    Private Sub ContextMenuStrip2_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip2.Opening
        ' The form's own context menu is offered only in mini mode.
        If minimode = False Then
            e.Cancel = True

        End If
    End Sub

    Private Sub NormalModeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NormalModeToolStripMenuItem.Click

        ' The same restore as the tray double-click. It differs in a 300-pixel picture height, a
        ' throbber that is always hidden, and TopMost always cleared.
        If minimode = False Then Exit Sub


        NotifyIcon1.Visible = False

        ToolTip1.Active = False
        Me.MinimumSize = New Size(350, 300)
        For Each ctl In Me.Controls
            ctl.show()
        Next
        Me.Size = New Size(650, 500)

        Me.ShowInTaskbar = True
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable
        Pict.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        Pict.Location = New System.Drawing.Point(68, 58)
        Pict.Size = New Size(500, 300)
        Pict.SizeMode = PictureBoxSizeMode.CenterImage
        RemoveHandler Pict.MouseDown, AddressOf M_Down
        RemoveHandler Pict.MouseMove, AddressOf M_Move

        RemoveHandler Me.MouseDown, AddressOf M_Down
        RemoveHandler Me.MouseMove, AddressOf M_Move
        Throbber.Location = New System.Drawing.Point(Me.Width - 50, 14)
        ref.Visible = False
        Me.CenterToScreen()
        minimode = False
        Me.Opacity = 100
        Me.WindowState = FormWindowState.Normal
        Me.TopMost = False
        Throbber.Visible = False
        recently_uploaded.Refresh()
        recently_uploaded.BringToFront()

    End Sub

    Private Sub Lbl_TextChanged(sender As Object, e As EventArgs) Handles Lbl.TextChanged
        ' through acts as a one-shot flag. The first label change after it is set hides the
        ' throbber and clears it.
        If through = True Then
            Throbber.Visible = False
            through = False
        End If

    End Sub

    Private Sub DLink_TextChanged(sender As Object, e As EventArgs) Handles DLink.TextChanged

        If idx > 0 Then


        End If


    End Sub

    Private Sub Lbl_Click(sender As Object, e As EventArgs) Handles Lbl.Click

    End Sub

    Private Sub login_mdown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles showlogin.MouseDown, log_in.MouseDown, ref.MouseDown, conf.MouseDown, alwz.MouseDown
        ' Only the left button gives the pressed look. login_mup and Login_MouseLeave handle the
        ' release.
        If e.Button <> System.Windows.Forms.MouseButtons.Left Then Exit Sub
        Dim pb As PictureBox = CType(sender, PictureBox)
        pb.BorderStyle = BorderStyle.FixedSingle
    End Sub

    ''' <summary>
    ''' Clears the pressed border when the pointer leaves. alwz is not listed, so its border stays
    ''' as the keep-on-top marker.
    ''' </summary>
    Private Sub Login_MouseLeave(sender As Object, e As System.EventArgs) Handles showlogin.MouseLeave, log_in.MouseLeave, ref.MouseLeave, conf.MouseLeave
        Dim pb As PictureBox = CType(sender, PictureBox)
        pb.BorderStyle = BorderStyle.None
    End Sub
End Class
