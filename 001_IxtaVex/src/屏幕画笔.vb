''' <summary>A full-screen window over a picture of the screen, to draw on with the mouse; Esc closes it.</summary>
Public Class 屏幕画笔
    ''' <summary>
    ''' 画布 holds the screen picture and every stroke; 上点 is the mouse position at the previous move,
    ''' where the next segment starts.
    ''' </summary>
    Private 画布 As Bitmap, 上点 As Point

    Private Sub 屏幕画笔_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Bounds = System.Windows.Forms.Screen.PrimaryScreen.Bounds
        TopMost = True
        KeyPreview = True
        画布 = New Bitmap(Width, Height)
        Using g = Graphics.FromImage(画布)
            ' Taken in Load, before the form is shown, so the picture is the screen beneath the
            ' window.
            g.CopyFromScreen(Location, Point.Empty, Size)
        End Using
        BackgroundImage = 画布
    End Sub

    Private Sub 屏幕画笔_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        ' 上点 is updated on every move, button down or not, so a new stroke starts where the button
        ' was pressed.
        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            Using g = Graphics.FromImage(画布), p As New Pen(Color.Red, 3)
                g.DrawLine(p, 上点, e.Location)
            End Using
            Invalidate()
        End If
        上点 = e.Location
    End Sub

    Private Sub 屏幕画笔_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Escape Then Close()
    End Sub
End Class
