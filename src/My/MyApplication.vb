Namespace My

    Partial Friend Class MyApplication

        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
            Dim argument As String
            If e.CommandLine.Count > 0 Then
                For Each argument In e.CommandLine
                    ' Link-scheme arguments lose their four-character prefix, so "pix:abc" becomes
                    ' "abc"; the match is case-sensitive.
                    If argument.StartsWith("pix:") Then
                        argument = argument.Substring(4)
                    End If
                    My.Forms.Main_Form.Visible = True
                    My.Forms.Main_Form.WindowState = FormWindowState.Normal
                    My.Forms.Main_Form.ShowInTaskbar = True
                    My.Forms.Main_Form.carry(" ", argument)
                Next
            End If
        End Sub

        ''' <summary>
        ''' Because the application is single-instance, a later launch raises this in the running
        ''' copy with the new arguments.
        ''' </summary>
        Private Sub MyApplication_StartupNextInstance(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupNextInstanceEventArgs) Handles Me.StartupNextInstance
            Dim argument As String
            If e.CommandLine.Count > 0 Then
                For Each argument In e.CommandLine
                    If argument.StartsWith("pix:") Then
                        argument = argument.Substring(4)
                    End If
                    ' Unhide, restore and show in the taskbar before passing the link.
                    My.Forms.Main_Form.Visible = True
                    My.Forms.Main_Form.WindowState = FormWindowState.Normal
                    My.Forms.Main_Form.ShowInTaskbar = True
                    My.Forms.Main_Form.carry(" ", argument)
                Next
            End If
        End Sub

    End Class

End Namespace
