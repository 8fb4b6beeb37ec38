''' <summary>
''' Draws a check box whose small square is filled with a chosen color or bitmap and overlaid with a
''' hand-drawn check mark, and which can be set to ignore clicks. FillColor and FillImage only store
''' values that OnPaint reads on the next repaint, and OnClick checks m_readonly before passing the
''' click to the base class.
''' </summary>
Public Class NewCheckboxClass
    Inherits CheckBox
    Dim CenterSquareImage As Bitmap
    Dim CenterSquareColor As Color = DefaultBackColor
    ''' <summary>
    ''' Starts True, so a new box ignores clicks until a caller sets this to False.
    ''' </summary>
    Public m_readonly As Boolean = True

    Protected Overrides Sub OnPaint(ByVal pevent As PaintEventArgs)
        ' The 9x9 square sits 2 pixels from the left, or 12 from the right edge when RightToLeft
        ' is not No; for a height of 20 its top is 20/2-5 = 5.
        Dim r As New Rectangle(IIf(RightToLeft = RightToLeft.No, 2, Width - 12), CInt(Height / 2 - 5), 9, 9)
        ' The base paints first so the square and mark are drawn over the standard glyph.
        MyBase.OnPaint(pevent)
        ' A bitmap, when set, takes precedence over FillColor.
        If CenterSquareImage Is Nothing Then
            Using brush As New SolidBrush(CenterSquareColor)
                pevent.Graphics.FillRectangle(brush, r)
            End Using
        Else
            pevent.Graphics.DrawImage(CenterSquareImage, r)
        End If
        ' Seven 3-pixel vertical strokes at x offsets 2 to 8 form the tick: they step down to
        ' offset 4, then climb to offset 8.
        If Checked Then
            Dim p1 As Point, p2 As Point
            Dim l As Integer = r.X
            ' Recomputed the same way as r.Y, so the tick lines up with the square.
            Dim t As Integer = CInt(Height / 2 - 5)
            p1 = New Point(l + 2, t + 4)
            p2 = New Point(l + 2, t + 6)
            pevent.Graphics.DrawLine(SystemPens.WindowText, p1, p2)
            p1 = New Point(l + 3, t + 5)
            p2 = New Point(l + 3, t + 7)
            pevent.Graphics.DrawLine(SystemPens.WindowText, p1, p2)
            p1 = New Point(l + 4, t + 6)
            p2 = New Point(l + 4, t + 8)
            pevent.Graphics.DrawLine(SystemPens.WindowText, p1, p2)
            p1 = New Point(l + 5, t + 5)
            p2 = New Point(l + 5, t + 7)
            pevent.Graphics.DrawLine(SystemPens.WindowText, p1, p2)
            p1 = New Point(l + 6, t + 4)
            p2 = New Point(l + 6, t + 6)
            pevent.Graphics.DrawLine(SystemPens.WindowText, p1, p2)
            p1 = New Point(l + 7, t + 3)
            p2 = New Point(l + 7, t + 5)
            pevent.Graphics.DrawLine(SystemPens.WindowText, p1, p2)
            p1 = New Point(l + 8, t + 2)
            p2 = New Point(l + 8, t + 4)
            pevent.Graphics.DrawLine(SystemPens.WindowText, p1, p2)
        End If
    End Sub

    Public Property FillColor() As Color
        Get
            Return CenterSquareColor
        End Get
        Set(ByVal Value As Color)
            CenterSquareColor = Value
        End Set
    End Property

    Public Property FillImage() As Bitmap
        Get
            Return CenterSquareImage
        End Get
        Set(ByVal Value As Bitmap)
            CenterSquareImage = Value
        End Set
    End Property

    ''' <summary>
    ''' While m_readonly is set, the base handler is skipped, and that handler is where a click
    ''' raises Click and, with AutoCheck, toggles the state.
    ''' </summary>
    Protected Overrides Sub OnClick(ByVal e As EventArgs)
        If m_readonly Then
            Return
        End If
        MyBase.OnClick(e)
    End Sub

End Class
