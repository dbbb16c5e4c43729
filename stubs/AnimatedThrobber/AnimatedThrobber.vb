' Stand-in for the outside AnimatedThrobber control library (Nomad.Controls), which is not to be had
' here. It holds only what PixUploader uses: a control that accepts a transparent BackColor, a Style,
' and a spinner that a timer turns while the control is visible, drawn by style.
Namespace Nomad.Controls

    Public Enum ThrobberStyle
        [Default]
        ImageShack
        Heartbeat
    End Enum

    Public Class AnimatedThrobber
        Inherits Control

        Private WithEvents spin As New Timer With {.Interval = 80}
        Private stepNo As Integer

        Public Property Style As ThrobberStyle

        Public Sub New()
            SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer, True)
        End Sub

        Protected Overrides Sub OnVisibleChanged(ByVal e As EventArgs)
            spin.Enabled = Visible
            MyBase.OnVisibleChanged(e)
        End Sub

        Private Sub spin_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles spin.Tick
            stepNo = (stepNo + 1) Mod 12
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g As Graphics = e.Graphics
            g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            Dim r As Single = Math.Min(Width, Height) / 2.0F - 2
            Dim cx As Single = Width / 2.0F, cy As Single = Height / 2.0F
            Select Case Style
                Case ThrobberStyle.Heartbeat
                    ' A dot that swells and shrinks.
                    Dim s As Single = r * (0.4F + 0.6F * Math.Abs(6 - stepNo) / 6.0F)
                    Using b As New SolidBrush(Color.Crimson)
                        g.FillEllipse(b, cx - s, cy - s, 2 * s, 2 * s)
                    End Using
                Case Else
                    ' Twelve marks round a circle, the newest darkest: spokes by default, dots for ImageShack.
                    For i As Integer = 0 To 11
                        Dim a As Double = (i * 30) * Math.PI / 180
                        Dim alpha As Integer = 40 + 215 * ((i - stepNo + 12) Mod 12) \ 11
                        Dim x As Single = cx + CSng(Math.Cos(a)) * r, y As Single = cy + CSng(Math.Sin(a)) * r
                        If Style = ThrobberStyle.ImageShack Then
                            Using b As New SolidBrush(Color.FromArgb(alpha, Color.SteelBlue))
                                g.FillEllipse(b, x - 2, y - 2, 4, 4)
                            End Using
                        Else
                            Using p As New Pen(Color.FromArgb(alpha, ForeColor), 2)
                                g.DrawLine(p, cx + (x - cx) / 2, cy + (y - cy) / 2, x, y)
                            End Using
                        End If
                    Next
            End Select
        End Sub

        Public Overrides Function ToString() As String
            Return [GetType]().FullName
        End Function

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then spin.Dispose()
            MyBase.Dispose(disposing)
        End Sub

    End Class

End Namespace
