' Shows the links saved in My.Settings.uploads as a horizontal strip of picture boxes inside panel
' P, last stored link first, and each box loads its image from its link. Left-clicking a box
' copies its link, while a middle click or the context menu removes the box, and ForgetLink writes
' the shorter list back to the settings, so Linx must stay in the order the loaders leave it. The
' strip scrolls by dragging P or through HScrollBar1, which works in steps of 10 pixels. Timer1
' samples P.Left during a drag so that MouseUp can derive _diff, which Timer2 then counts down.
' Light mode turns the form into a borderless translucent window that the M_ handlers move and
' resize, and Button1 switches between clearing every link and rebuilding the strip.
Imports System.ComponentModel
Imports AnimatedThrobber.Nomad.Controls

Public Class Recent
    ''' <summary>
    ''' The underscore points hold the press position for dragging the strip, and first and current
    ''' record pointer positions over a box.
    ''' </summary>
    Dim _init, _down, _up, _drag, first, current As Point
    ''' <summary>
    ''' _left and _down snapshot the strip at a left press. _cur and _last are the two latest P.Left
    ''' samples taken by Timer1, _delay counts its ticks between samples, and _diff is the remainder
    ''' that Timer2 counts down.
    ''' </summary>
    Dim _left, _cur, _last, _diff, _delay, count, _bresize, _height As Integer
    Dim flag, hinit As Integer
    Dim dir, counttxt, Dlinx, all As String
    Dim lightmode As Boolean = False
    Dim res As Boolean = True
    ''' <summary>
    ''' Holds the links newest first after Array.Reverse, with the empty piece produced by the
    ''' leading separator at its end; ForgetLink depends on this order.
    ''' </summary>
    Dim Linx() As String
    ''' <summary>
    ''' down, init and hinit are the screen pointer position, form location and form height captured
    ''' by M_Down, and M_Move measures every later pointer move against them.
    ''' </summary>
    Dim down, up, init, curpt, unity As System.Drawing.Point
    ''' <summary>
    ''' Takes the snapshot for any button on either the form or P2, and only a left press on P2
    ''' clears res. sender.name is late-bound, which compiles only with Option Strict Off.
    ''' </summary>
    Private Sub M_Down(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button = Windows.Forms.MouseButtons.Left And sender.name = "P2" Then
            res = False

        End If
        init = Me.Location
        hinit = Me.Height
        down = Windows.Forms.Control.MousePosition

    End Sub

    ''' <summary>
    ''' Both branches use the total offset from the press rather than per-event steps, so skipped
    ''' events add no error. Dragging the form 30 pixels right from init (100, 50) puts it at (130,
    ''' 50), and dragging P2 down 40 pixels from hinit 150 makes the form 190 high.
    ''' </summary>
    Private Sub M_Move(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button = Windows.Forms.MouseButtons.Left And Not sender.name = "P2" Then
            curpt = Windows.Forms.Control.MousePosition
            Me.Location = init + (curpt - down)
        End If
        If e.Button = Windows.Forms.MouseButtons.Left And sender.name = "P2" Then
            curpt = Windows.Forms.Control.MousePosition
            Me.Height = (hinit + (curpt.Y - down.Y))

        End If

    End Sub
    ''' <summary>
    ''' Pairs with M_Down on P2 by setting res back once the left button is released over P2.
    ''' </summary>
    Private Sub M_Up(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button = Windows.Forms.MouseButtons.Left And sender.name = "P2" Then
            res = True

        End If

    End Sub
    ''' <summary>
    ''' Writes to the console; ViewInBrowserToolStripMenuItem_Click uses it to report failures
    ''' instead of showing a message box.
    ''' </summary>
    Sub log(ByVal obj As Object)
        Console.WriteLine(obj)

    End Sub
    ''' <summary>
    ''' Appends c to the file named by counttxt, because the third argument of WriteAllText asks for
    ''' append rather than overwrite.
    ''' </summary>
    Sub write_all(ByVal c As String)
        My.Computer.FileSystem.WriteAllText(counttxt, c, True)
    End Sub
    ''' <summary>
    ''' Builds the strip from the saved links; any exception is caught below and shown in a message
    ''' box prefixed with Load.
    ''' </summary>
    Private Sub Recent_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            If My.Settings.useback Then
                Me.BackgroundImage = My.Resources.bkg
            End If
            ToolTip2.SetToolTip(Me, "Middle click to toogle transparency" + vbNewLine + "Double click to minimize")
            flag = 0
            _init = Control.MousePosition
            Timer1.Enabled = True
            Timer2.Enabled = True
            P.Width = Me.Width - 5

            ' Comparing a String with Nothing by = also treats an empty string as Nothing, so a
            ' cleared list takes the Else branch, shows the message and closes the form.
            If Not My.Settings.uploads = Nothing Then
                ' Mono's settings file gives the list back without its first line break and with LF alone.
                all = vbNewLine & String.Join(vbNewLine, My.Settings.uploads.Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries))
                ' Because all starts with a separator, the first piece is empty: a stored a, b, c
                ' gives Linx as an empty string followed by a, b and c, with count 4.
                Linx = all.Split({vbNewLine}, StringSplitOptions.None)
                count = Linx.Length
                ' The main window is minimized only when it is not in minimode.
                If Not Main_Form.minimode Then
                    Main_Form.WindowState = FormWindowState.Minimized
                End If

            Else
                MsgBox("There are no uploaded images yet !")
                Me.Close()
                Return
            End If
            ' Reversing moves the empty piece to the end, giving c, b, a, empty, so the loop
            ' reading Linx(i - 1) for i up to count - 1 shows c, b and a and never the empty
            ' piece.
            Array.Reverse(Linx)
            Dim i As Integer
            Dim c As Integer = count - 1
            ' More than 50 links cut the strip to 20 boxes, while up to 50 links are all shown;
            ' the links not shown stay in Linx and in the settings.
            If c > 50 Then
                c = 20
            End If
            For i = 1 To c
                Dim pict As PictureBox = New PictureBox()
                pict.Name = "pict" & i.ToString
                pict.InitialImage = Nothing
                AddHandler pict.MouseDown, AddressOf Mouse_Down
                AddHandler pict.MouseUp, AddressOf Mouse_Up
                AddHandler pict.MouseLeave, AddressOf Mouse_Out
                AddHandler pict.MouseMove, AddressOf Mouse_Move

                AddHandler pict.LoadCompleted, AddressOf Load_Complete
                AddHandler pict.DragLeave, AddressOf Pict_DragLeave

                pict.ErrorImage = My.Resources.im_error
                pict.BackColor = Color.Gray
                ' Boxes are 121 pixels wide at a 147 pixel pitch, which leaves 26 pixels between
                ' them: box 3 starts at 20 + 2 * 147 = 314.
                pict.Location = New Point((20 + (i - 1) * 147), 10)
                pict.ContextMenuStrip = ContextMenuStrip1
                pict.Size = New Size(121, 115)
                pict.ImageLocation = Linx(i - 1) 'i - 1
                pict.SizeMode = PictureBoxSizeMode.Zoom
                pict.Parent = Me.P
                pict.Cursor = Cursors.Arrow
                pict.InitialImage = My.Resources.pict
                pict.BorderStyle = BorderStyle.FixedSingle

                ' Each box gets a hidden throbber named th plus the same number, which
                ' Load_Complete and prog_changed look up by that suffix.
                Dim thr As New AnimatedThrobber.Nomad.Controls.AnimatedThrobber
                thr.Style = AnimatedThrobber.Nomad.Controls.ThrobberStyle.Default
                thr.BackColor = Color.Gray
                thr.Location = pict.Location + New Point(10, 5)
                thr.Name = "th" & i.ToString
                thr.Size = New Size(25, 25)
                thr.Visible = False
                ' The throbber is parented to the box itself, so its Location is taken relative to
                ' the box.
                thr.Parent = pict

                thr.CreateControl()
                pict.CreateControl()
                pict.Show()
                thr.BringToFront()
            Next
            Dim last As Control = P.Controls.Item(P.Controls.Count - 1)
            ' The last control added sets the strip width, plus a 30 pixel margin.
            P.Width = last.Location.X + last.Width + 30
            ' The scroll bar counts in tens of pixels. For example, five boxes end at 608 + 121 +
            ' 30 = 759, which gives a Maximum of 76 once the floating result of / is rounded to
            ' Integer.
            HScrollBar1.Maximum = P.Width / 10
            Label2.Text = P.Controls.Count.ToString & " Images"

        Catch ex As Exception
            MsgBox("Load: " & ex.Message & "  " & ex.Data.ToString & "   " & If(ex.InnerException Is Nothing, "", ex.InnerException.ToString))
        End Try



    End Sub
    ''' <summary>
    ''' A left press only gives the box a sunken border, which Mouse_Up, Mouse_Out and
    ''' Pict_DragLeave reset; boxes with no link are left unchanged.
    ''' </summary>
    Sub Mouse_Down(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button = Windows.Forms.MouseButtons.Left Then
            first = Windows.Forms.Control.MousePosition
            Dim pict As PictureBox = sender
            If pict.ImageLocation <> "" Then
                pict.BorderStyle = BorderStyle.Fixed3D
            Else
                Exit Sub
            End If
        End If
        ' A middle click drops the box and closes the gap by laying out the rest again, each one
        ' placed its predecessor's width plus 20 pixels after it, so with 121 pixel boxes the
        ' pitch becomes 141 instead of 147.
        If e.Button = Windows.Forms.MouseButtons.Middle Then
            Dim pict As PictureBox = sender
            HScrollBar1.Visible = False
            ' Removing the box raises P.ControlRemoved, so Panel1_ControlRemoved has already
            ' resized P and updated the count label before the link is forgotten.
            P.Controls.Remove(pict)
            If P.Controls.Count > 0 Then
                P.Controls.Item(0).Location = New Point(20, 10)
                For j = 0 To P.Controls.Count - 1
                    If j > 0 Then
                        P.Controls.Item(j).Location = P.Controls.Item(j - 1).Location + New Point(P.Controls.Item(j - 1).Width + 20, 0)
                    End If
                Next
            End If
            ForgetLink(pict.ImageLocation)
            HScrollBar1.Visible = True
        End If
        Exit Sub
    End Sub
    ''' <summary>
    ''' The saved list is rebuilt from all the stored links, also those past the boxes shown, less
    ''' link: oldest first, as the uploads were added, with vbCr placed before each link. The
    ''' leading separator this produces is what Recent_Load relies on when it skips the last piece.
    ''' With no link left it is empty, so the next load reports no uploads.
    ''' </summary>
    Private Sub ForgetLink(ByVal link As String)
        ' Array.IndexOf returns the first match, which in this newest-first array is the most
        ' recent copy of a link that was stored twice.
        Linx = myArray.removeAt(Linx, Array.IndexOf(Linx, link))
        My.Settings.uploads = String.Join(vbCr, Linx.Reverse())
    End Sub
    ''' <summary>
    ''' Only the left button completes a press. The link is copied and shown in _Lnk only when it is
    ''' present, since Clipboard.SetText rejects an empty string, and the border is restored in
    ''' every case.
    ''' </summary>
    Sub Mouse_Up(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button <> Windows.Forms.MouseButtons.Left Then
            Exit Sub
        End If
        Dim pict As PictureBox = sender
        If pict.ImageLocation <> "" Then
            Clipboard.SetText(pict.ImageLocation)
            _Lnk.Text = pict.ImageLocation.ToString
        End If
        pict.BorderStyle = BorderStyle.FixedSingle
    End Sub
    ''' <summary>
    ''' Restores the normal border when the pointer leaves a box, so a press dragged off the box
    ''' does not stay sunken.
    ''' </summary>
    Sub Mouse_Out(ByVal sender As Object, ByVal e As EventArgs)
        Dim pict As PictureBox = sender
        pict.BorderStyle = BorderStyle.FixedSingle
    End Sub
    Sub Mouse_Move(ByVal sender As Object, ByVal e As MouseEventArgs)
        current = Control.MousePosition
    End Sub
    Private Sub Pict_DragLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim pict As PictureBox = sender
        pict.BorderStyle = BorderStyle.FixedSingle
    End Sub
    ''' <summary>
    ''' When a box finishes loading, this hides the throbber whose name ends in the same last
    ''' character as the box name; any exception is dropped silently.
    ''' </summary>
    Sub Load_Complete(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
        Try

            Dim pict As PictureBox = sender
            Dim ind As String = pict.Name(pict.Name.Length - 1)
            For Each thr As AnimatedThrobber.Nomad.Controls.AnimatedThrobber In Me.Controls
                If thr.Name = "th" & ind Then
                    thr.Visible = False
                End If
            Next
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Uses the same throbber lookup as Load_Complete, with the signature of a progress event.
    ''' </summary>
    Sub prog_changed(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs)
        Try

            Dim pict As PictureBox = sender
            Dim ind As String = pict.Name(pict.Name.Length - 1)
            For Each thr As AnimatedThrobber.Nomad.Controls.AnimatedThrobber In Me.Controls
                If thr.Name = "th" & ind Then
                    thr.Visible = False
                End If
            Next
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Hides the link label whenever the count label's left edge lies left of the link label's
    ''' right edge, so the two never overlap after a resize.
    ''' </summary>
    Private Sub Recent_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Resize
        Try

            If Label2.Location.X < _Lnk.Location.X + _Lnk.Width Then
                _Lnk.Visible = False
            Else
                _Lnk.Visible = True
            End If
        Catch ex As Exception
            MsgBox("Resize: " & ex.Message & "  " & ex.Data.ToString & "   " & If(ex.InnerException Is Nothing, "", ex.InnerException.ToString))
        End Try


    End Sub
    ''' <summary>
    ''' After a user resize, every box is scaled from the new panel height. A 227 pixel high form
    ''' gives P.Height 127 and boxes 121 wide and 115 high, spaced 147 apart, which are the size and
    ''' pitch the loaders use.
    ''' </summary>
    Private Sub Recent_Res(ByVal sender As Object, ByVal e As EventArgs) Handles Me.ResizeEnd

        P.Height = Me.Height - 100
        Dim c As Integer = P.Controls.Count
        For i = 0 To c - 1
            P.Controls(i).Height = P.Height - 12

            ' The first box keeps its position, and each later box goes P.Height + 20 after its
            ' predecessor. Its throbber is looked up on the form by name and moved to match, and
            ' any failure of that lookup is ignored.
            If i > 0 Then
                P.Controls(i).Location = P.Controls(i - 1).Location + New Point(P.Height + 20, 0)
                Try

                    Dim l As Control = Me.Controls("th" & P.Controls(i).Name(P.Controls(i).Name.Length - 1))
                    l.Location = P.Controls(i).Location + New Point(5, 5) + P.Location
                Catch ex As Exception
                End Try
            End If
            P.Controls(i).Width = P.Height - 6
        Next
        ' The width assumes every box sits at that pitch: three boxes at P.Height 127 give 3 * 147
        ' = 441.
        P.Width = c * (P.Height + 20)
        HScrollBar1.Maximum = P.Width / 10
        Exit Sub
    End Sub
    ''' <summary>
    ''' Records the strip position and the form height when a resize starts.
    ''' </summary>
    Private Sub Recent_ResizeBegin(ByVal sender As Object, ByVal e As EventArgs) Handles Me.ResizeBegin
        _bresize = P.Left
        _height = Me.Height
    End Sub
    Private Sub P_ControlAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.ControlEventArgs) Handles P.ControlAdded

        Label2.Text = P.Controls.Count.ToString & " Images"
        Exit Sub
    End Sub
    ''' <summary>
    ''' Recomputes the strip width with the same pitch formula as Recent_Res, so removals shrink the
    ''' scroll range.
    ''' </summary>
    Private Sub Panel1_ControlRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.ControlEventArgs) Handles P.ControlRemoved
        Dim c As Integer = P.Controls.Count
        P.Width = c * (P.Height + 20)
        HScrollBar1.Maximum = P.Width / 10
        Label2.Text = P.Controls.Count.ToString & " Images"
        Exit Sub
    End Sub
    ''' <summary>
    ''' A left press on the strip snapshots the pointer and P.Left for Panel1_MouseMove, clears any
    ''' remaining _diff and starts sampling with Timer1. A middle press takes the same snapshot
    ''' without sampling.
    ''' </summary>
    Private Sub Recent_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles P.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            _diff = 0
            _down = Control.MousePosition
            _left = P.Left
            Timer1.Start()
        End If
        If e.Button = Windows.Forms.MouseButtons.Middle Then
            _down = Control.MousePosition
            _left = P.Left
        End If
        Exit Sub
    End Sub
    Private Sub Panel1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles P.MouseMove
        If e.Button = Windows.Forms.MouseButtons.Left Then

            Dim pos As Point = Control.MousePosition
            _drag = pos - _down
            ' The strip follows the pointer only while its left edge stays below 0. From _left
            ' -300, a 200 pixel drag to the right moves it to -100, but a 350 pixel drag would
            ' give 50, so the strip stays where the previous move put it.
            If _left + _drag.X < 0 Then
                P.Left = _left + _drag.X
            End If
        End If
        ' A middle drag only updates _drag, the per-tick step that Timer3_Tick adds to P.Left.
        If e.Button = Windows.Forms.MouseButtons.Middle Then
            Dim pos As Point = Control.MousePosition
            _drag = pos - _down

        End If
    End Sub
    ''' <summary>
    ''' Whenever the strip moves, controls on the form whose ToString equals the throbber type name
    ''' are shifted horizontally by P.Left; errors are ignored.
    ''' </summary>
    Private Sub P_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles P.LocationChanged
        Try

            Dim ctl As Control
            For Each ctl In Me.Controls
                If ctl.ToString = "AnimatedThrobber.Nomad.Controls.AnimatedThrobber" Then
                    ctl.Location = ctl.Location + New Point(P.Left, 0)
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Ends a drag: _diff becomes the distance moved between the last two Timer1 samples, so _last
    ''' -100 and _cur -160 give -60, and Timer2 then counts it to zero one step per tick.
    ''' </summary>
    Private Sub Panel1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles P.MouseUp
        Timer3.Stop()
        Timer1.Stop()
        _diff = _cur - _last
        Timer2.Start()
    End Sub
    ''' <summary>
    ''' Samples P.Left once every 12 ticks. _delay climbs from 0 to 11, and the next tick shifts
    ''' _cur into _last, reads P.Left and resets the counter.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If _delay > 10 Then
            _last = _cur
            _cur = P.Left
            _delay = 0
        Else
            _delay = _delay + 1
        End If
    End Sub
    ''' <summary>
    ''' Moves _diff one unit toward zero per tick and stops its own timer when _diff reaches zero,
    ''' so -60 takes 60 ticks plus the stopping tick.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        If _diff > 0 Then
            _diff = _diff - 1
        ElseIf _diff < 0 Then
            _diff = _diff + 1
        Else
            Timer2.Stop()
        End If
    End Sub
    ''' <summary>
    ''' Adds _drag.X to P.Left and keeps the result between Me.Width - P.Width and 0: with P 900
    ''' pixels wide in a 772 pixel form, the strip never goes left of -128. When P is narrower than
    ''' the form, that bound is positive, and because the second check runs last, any newX below the
    ''' bound sets P.Left to the bound.
    ''' </summary>
    Private Sub Timer3_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer3.Tick
        Dim newX As Integer = P.Left + _drag.X
        If newX > 0 Then
            P.Left = 0
        Else
            P.Left += _drag.X
        End If
        If newX < (0 - P.Width) + Me.Width Then
            P.Left = (0 - P.Width) + Me.Width
        End If
    End Sub
    ''' <summary>
    ''' Copies the link of the box the context menu was opened on; the empty check is there because
    ''' Clipboard.SetText rejects an empty string.
    ''' </summary>
    Private Sub DirectLinkToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DirectLinkToolStripMenuItem.Click
        Dim ctrl As Control = ContextMenuStrip1.SourceControl
        Dim src As PictureBox = ctrl
        Dim pict As String = src.ImageLocation
        If pict <> "" Then
            Clipboard.SetText(pict)
        End If
    End Sub
    ''' <summary>
    ''' Removes the box the menu was opened on and forgets its link. If any boxes remain, it lays
    ''' them out again from (20, 3) at a P.Height + 20 pitch, the same spacing Recent_Res uses.
    ''' </summary>
    Private Sub RemoveFromListToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemoveFromListToolStripMenuItem.Click
        Dim ctrl As Control = ContextMenuStrip1.SourceControl
        HScrollBar1.Visible = True
        P.Controls.Remove(ctrl)
        ForgetLink(CType(ctrl, PictureBox).ImageLocation)
        If P.Controls.Count = 0 Then
            Exit Sub
        End If
        P.Controls.Item(0).Location = New Point(20, 3)
        For j = 0 To P.Controls.Count - 1
            If j > 0 Then
                P.Controls.Item(j).Location = P.Controls.Item(j - 1).Location + New Point((P.Height) + 20, 0)
            End If
        Next
        HScrollBar1.Visible = True
    End Sub
    ''' <summary>
    ''' Recomputes Maximum from the last box's position before applying the value, then sets P.Left
    ''' to minus ten pixels per step, so Value 15 puts the strip at -150. With no boxes, indexing
    ''' Count - 1 throws and the outer Catch leaves the panel where it is.
    ''' </summary>
    Private Sub HScrollBar1_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HScrollBar1.ValueChanged
        Try

            Dim last As Control = P.Controls.Item(P.Controls.Count - 1)
            Dim lastX As Integer = last.Location.X - 20
            ' For example, a last box at 608 gives (608 - 20) / 10 = 58.8, which is rounded to 59.
            HScrollBar1.Maximum = lastX / 10
            Try


                P.Left = (0 - HScrollBar1.Value) * 10
                Dim ctl As AnimatedThrobber.Nomad.Controls.AnimatedThrobber
                For Each ctl In Me.Controls
                    ctl.Location = ctl.Location + New Point(P.Left, 0)
                Next

            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Button1's caption is the mode. Remove all clears every box and the saved list after
    ''' confirmation and switches the caption to Refresh, while Refresh rebuilds the strip from the
    ''' settings and switches it back. Exceptions are swallowed without any message.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try


            If Button1.Text = "Remove all" Then
                If MsgBox("All pictures will be removed, Are you sure ?", MsgBoxStyle.OkCancel, "Remove all") = MsgBoxResult.Ok Then
                    ' The While repeats the removal pass until the panel is empty, however many
                    ' boxes a single For Each over the changing collection manages to remove.
                    While P.Controls.Count > 0

                        For Each pict In P.Controls
                            P.Controls.Remove(pict)

                        Next
                    End While
                    Label2.Text = "No Images"
                    Button1.Text = "Refresh"
                    ' Clearing the setting makes a later Refresh, or the next load, report that
                    ' there are no uploads and close the form.
                    My.Settings.uploads = ""
                Else
                    Return

                End If
            ElseIf Button1.Text = "Refresh" Then
                While P.Controls.Count > 0

                    For Each pict In P.Controls
                        P.Controls.Remove(pict)

                    Next
                End While
                _init = Control.MousePosition
                Timer1.Enabled = True
                Timer2.Enabled = True
                P.Width = Me.Width

                ' From here the list is parsed exactly as in Recent_Load, including the empty
                ' first piece.
                If Not My.Settings.uploads = Nothing Then
                    all = vbNewLine & String.Join(vbNewLine, My.Settings.uploads.Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries))
                    Linx = all.Split({vbNewLine}, StringSplitOptions.None)
                    count = Linx.Length

                    ' Unlike Recent_Load, this minimizes the main window regardless of minimode.
                    Main_Form.WindowState = FormWindowState.Minimized

                Else
                    MsgBox("There are no uploaded images !")
                    Me.Close()
                    Return
                End If

                Array.Reverse(Linx)
                Dim i As Integer
                ' Unlike Recent_Load, there is no 20 box cap here: one box is made for every link.
                For i = 1 To count - 1
                    Dim pict As PictureBox = New PictureBox()
                    pict.Name = "pict" & i.ToString
                    pict.InitialImage = Nothing
                    AddHandler pict.MouseDown, AddressOf Mouse_Down
                    AddHandler pict.MouseUp, AddressOf Mouse_Up
                    AddHandler pict.MouseLeave, AddressOf Mouse_Out
                    AddHandler pict.MouseMove, AddressOf Mouse_Move

                    AddHandler pict.LoadCompleted, AddressOf Load_Complete
                    AddHandler pict.DragLeave, AddressOf Pict_DragLeave

                    pict.ErrorImage = My.Resources.im_error
                    pict.BackColor = Color.Gray
                    pict.Location = New Point((20 + (i - 1) * 147), 10)
                    pict.ContextMenuStrip = ContextMenuStrip1
                    pict.Size = New Size(121, 115)
                    pict.ImageLocation = Linx(i - 1) 'i - 1
                    pict.SizeMode = PictureBoxSizeMode.Zoom
                    pict.Parent = Me.P
                    pict.Cursor = Cursors.Arrow
                    pict.InitialImage = My.Resources.pict
                    pict.BorderStyle = BorderStyle.FixedSingle

                    Dim thr As New AnimatedThrobber.Nomad.Controls.AnimatedThrobber
                    thr.Style = AnimatedThrobber.Nomad.Controls.ThrobberStyle.Default
                    thr.BackColor = Color.Gray
                    ' These throbbers are parented to the form, so the panel's location is added
                    ' to place each one over its box.
                    thr.Location = pict.Location + New Point(10, 5) + P.Location
                    thr.Name = "th" & i.ToString
                    thr.Size = New Size(25, 25)
                    thr.Visible = False
                    thr.Parent = Me

                    thr.CreateControl()
                    pict.CreateControl()
                    pict.Show()
                    thr.BringToFront()



                Next
                Dim last As Control = P.Controls.Item(P.Controls.Count - 1)
                P.Width = last.Location.X + last.Width + 30
                HScrollBar1.Maximum = P.Width / 10
                Label2.Text = P.Controls.Count.ToString & " Images"
                P.Visible = True
                Button1.Text = "Remove all"

            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The Light caption alternates between Light Mode and Return, so every AddHandler in the first
    ''' branch is matched by a RemoveHandler in the second and the M_ handlers are never attached
    ''' twice.
    ''' </summary>
    Private Sub Light_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles Light.Click
        If Light.Text = "Light Mode" Then
            Light.Text = "Return"
            lightmode = True

            ' Light mode removes the border and fits the form to the strip, 10 pixels taller than
            ' P, and narrows the width only for strips under 700 pixels; P2 becomes the grip for
            ' resizing the height.
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
            P.Top = 20
            _Lnk.Visible = False
            Me.Height = P.Height + 10
            Me.Opacity = 0.7
            If P.Width < 700 Then
                Me.Width = P.Width + 40
            End If
            Me.MinimumSize = New Size(179, 140)
            P2.BackColor = Color.DarkGray
            AddHandler Me.MouseDown, AddressOf M_Down
            AddHandler Me.MouseMove, AddressOf M_Move
            AddHandler P2.MouseDown, AddressOf M_Down
            AddHandler P2.MouseMove, AddressOf M_Move
            AddHandler P2.MouseUp, AddressOf M_Up
            P2.Cursor = Cursors.SizeNS

        ElseIf Light.Text = "Return" Then
            ' Return restores the normal bordered 772 by 227 size and puts P back 32 pixels from
            ' the top.
            Me.Opacity = 1.0
            Me.Cursor = Cursors.Arrow
            RemoveHandler Me.MouseDown, AddressOf M_Down
            RemoveHandler Me.MouseMove, AddressOf M_Move
            RemoveHandler P2.MouseDown, AddressOf M_Down
            RemoveHandler P2.MouseMove, AddressOf M_Move
            RemoveHandler P2.MouseUp, AddressOf M_Up
            P2.Cursor = Cursors.Arrow
            P2.BackColor = P.BackColor
            Me.MinimumSize = New Size(179, 174)
            Light.Text = "Light Mode"
            lightmode = False
            Me.Size = New Size(772, 227)
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable
            _Lnk.Visible = True
            P.Top = 32
        End If

    End Sub
    ''' <summary>
    ''' Switches between fully opaque and 70 percent opacity, the same values the middle click on
    ''' the form uses.
    ''' </summary>
    Private Sub TransparencyOffonToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles TransparencyOffonToolStripMenuItem.Click

        If Me.Opacity < 1 Then
            Me.Opacity = 1
        Else
            Me.Opacity = 0.7

        End If
    End Sub
    ''' <summary>
    ''' The item's text names the action it will take, so it reads Transparency Off while the form
    ''' is translucent.
    ''' </summary>
    Private Sub ContextMenuStrip2_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip2.Opening
        If Me.Opacity < 1 Then
            TransparencyOffonToolStripMenuItem.Text = "Transparency Off"
        Else
            TransparencyOffonToolStripMenuItem.Text = "Transparency On"

        End If
    End Sub
    ''' <summary>
    ''' Despite its name, this handles single clicks; only the middle button toggles opacity, as the
    ''' tooltip set in Recent_Load describes.
    ''' </summary>
    Private Sub Recent_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseClick
        If e.Button <> Windows.Forms.MouseButtons.Middle Then
            Exit Sub
        End If
        If Me.Opacity < 1 Then
            Me.Opacity = 1
        Else
            Me.Opacity = 0.7

        End If
    End Sub
    ''' <summary>
    ''' Minimizes the form on a double click, as the tooltip says.
    ''' </summary>
    Private Sub Recent_MouseDoubleClick1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDoubleClick
        Me.WindowState = FormWindowState.Minimized
    End Sub
    ''' <summary>
    ''' Gives the chosen box a new hidden throbber, then clears ImageLocation and sets the same link
    ''' again so the box loads the image anew.
    ''' </summary>
    Private Sub RefreshToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshToolStripMenuItem.Click
        Dim ctrl As Control = ContextMenuStrip1.SourceControl
        Dim src As PictureBox = ctrl
        Dim link As String = src.ImageLocation
        Dim thr As New AnimatedThrobber.Nomad.Controls.AnimatedThrobber
        thr.Style = AnimatedThrobber.Nomad.Controls.ThrobberStyle.Default
        thr.BackColor = Color.Gray
        thr.Location = src.Location + New Point(10, 5)
        thr.Name = "th" & src.Name(src.Name.Length - 1)
        thr.Size = New Size(25, 25)
        thr.Visible = False
        thr.Parent = src
        thr.CreateControl()
        src.CreateControl()
        src.Show()
        thr.BringToFront()
        src.ImageLocation = ""
        src.ImageLocation = link
        src.Refresh()

    End Sub
    Private Sub ViewInBrowserToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewInBrowserToolStripMenuItem.Click
        Try

            Dim ctrl As Control = ContextMenuStrip1.SourceControl
            Dim src As PictureBox = ctrl
            If src.ImageLocation <> Nothing Then
                If src.ImageLocation.StartsWith("http://") Then
                    System.Diagnostics.Process.Start(src.ImageLocation)
                End If
            End If
        Catch ex As Exception
            log("View in browwser: " + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Brings the main window back with its taskbar button and hides its tray icon, then minimizes
    ''' this form.
    ''' </summary>
    Private Sub upload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles upload.Click
        Main_Form.Show()
        Main_Form.WindowState = FormWindowState.Normal
        Main_Form.ShowInTaskbar = True
        Main_Form.Visible = True
        Main_Form.NotifyIcon1.Visible = False
        Me.WindowState = FormWindowState.Minimized
    End Sub

    ''' <summary>
    ''' Moves the form to the top-left corner and stretches it to the width of the screen that
    ''' contains that point, keeping its height.
    ''' </summary>
    Private Sub Fit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Fit.Click
        Dim bound As Rectangle = Screen.GetBounds(New Point(0, 0))
        Me.Location = New Point(0, 0)
        Me.Width = bound.Width
    End Sub


End Class
