Imports System.Reflection
Imports solbevio

Public Class NewCheckboxClassTests
    ' With Height 17 the 9x9 box spans x 2 to 10 and y 4 to 12; the tick's middle stroke covers
    ' (6, 10) to (6, 12), and (3, 5) lies in the box off the tick.
    Private Shared Function Painted(ByVal box As NewCheckboxClass) As Bitmap
        Dim picture As New Bitmap(100, 17)
        ' The control is sized to match the bitmap so it is drawn at the coordinates given above.
        box.Size = New Size(100, 17)
        box.DrawToBitmap(picture, New Rectangle(0, 0, 100, 17))
        Return picture
    End Function

    <Fact>
    Public Sub PaintsTheBoxWithFillColorOrFillImageAndTheTick()
        Dim box As New NewCheckboxClass With {.FillColor = Color.Red}
        ' While unchecked, the tick's pixel shows the fill colour, so no tick is drawn.
        Assert.Equal(Color.Red.ToArgb(), Painted(box).GetPixel(6, 11).ToArgb())

        box.Checked = True
        Dim picture = Painted(box)
        Assert.Equal(Color.Red.ToArgb(), picture.GetPixel(3, 5).ToArgb())
        ' Once checked, the box keeps its fill away from the tick, and the tick is drawn in
        ' WindowText.
        Assert.Equal(SystemColors.WindowText.ToArgb(), picture.GetPixel(6, 11).ToArgb())

        Dim image As New Bitmap(9, 9)
        Graphics.FromImage(image).Clear(Color.Blue)
        ' A 9x9 image covers the whole box and is painted instead of the red FillColor.
        box.FillImage = image
        Assert.Equal(Color.Blue.ToArgb(), Painted(box).GetPixel(3, 5).ToArgb())
    End Sub

    <Fact>
    Public Sub ClickTogglesOnlyWhenNotReadOnly()
        Dim box As New NewCheckboxClass()
        ' OnClick is protected, so it is called through reflection to act as a click without
        ' showing the control.
        Dim click = GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance)
        click.Invoke(box, {EventArgs.Empty})
        ' A new box starts read-only, so a click leaves it unchecked.
        Assert.False(box.Checked)

        box.m_readonly = False
        click.Invoke(box, {EventArgs.Empty})
        Assert.True(box.Checked)
    End Sub
End Class
