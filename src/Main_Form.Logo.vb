Partial Public Class Main_Form
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Where frm, scaled by My.Settings.scale, sits on backgr for the position box chk: "1" to "9" pick the
    ''' cells of a 3x3 grid, row by row from the top left. Any other character gives X = -1.
    ''' </summary>
    Public Function getLogoPos(ByVal chk As Char, ByVal backgr As Bitmap, ByVal frm As Bitmap) As Point
        If chk < "1"c Or chk > "9"c Then Return New Point(-1, -1)
        Dim cell As Integer = Val(chk) - 1
        Dim w As Integer = CInt(frm.Width * My.Settings.scale)
        Dim h As Integer = CInt(frm.Height * My.Settings.scale)
        Return New Point((backgr.Width - w) * (cell Mod 3) \ 2, (backgr.Height - h) * (cell \ 3) \ 2)
    End Function

    ''' <summary>
    ''' Draws the logo and the logo text, as Config's preview shows them, on a copy of img in the temp folder
    ''' and returns the copy's path; with no logo and no text, img itself.
    ''' </summary>
    Public Function insertLogo(ByVal img As String) As String
        If My.Settings.logo = "" And My.Settings.logotext = "" Then Return img
        Dim pic As Bitmap
        Dim format As Imaging.ImageFormat
        Using original As Image = Image.FromFile(img)
            format = original.RawFormat
            pic = New Bitmap(original)
        End Using
        Using g As Graphics = Graphics.FromImage(pic)
            If My.Settings.logo <> "" Then
                Dim frm As Bitmap = CType(Image.FromFile(My.Settings.logo), Bitmap)
                If My.Settings.usetransp And My.Settings.transpcolor <> Nothing Then frm.MakeTransparent(My.Settings.transpcolor)
                For Each chk As Char In My.Settings.check
                    logopos = getLogoPos(chk, pic, frm)
                    If logopos.X > -1 Then g.DrawImage(frm, logopos.X, logopos.Y, CInt(frm.Width * My.Settings.scale), CInt(frm.Height * My.Settings.scale))
                Next
                frm.Dispose()
            End If
            If My.Settings.logotext <> "" Then
                g.DrawString(My.Settings.logotext, My.Settings.logofont, New SolidBrush(My.Settings.logocol), My.Settings.logotxtpos)
            End If
        End Using
        Dim marked As String = IO.Path.GetTempPath & "logo_" & IO.Path.GetFileName(img)
        pic.Save(marked, format)
        pic.Dispose()
        Return marked
    End Function

End Class
