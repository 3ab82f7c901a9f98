' Each test is a 20 x 140 bar on a form: arrows of 20 and a track of 100, on which the thumb moves a pixel a value.
Public Class MBScrollBarTests
    Inherits MBScrollBar.MBScrollBar

    Sub New()
        Size = New Size(20, 140)
        Call New Form().Controls.Add(Me)
    End Sub

    Private Function Drag(x As Integer, y As Integer, toY As Integer) As Integer
        OnMouseDown(New MouseEventArgs(MouseButtons.Left, 1, x, y, 0))
        OnMouseMove(New MouseEventArgs(MouseButtons.Left, 0, x, toY, 0))
        OnMouseUp(Nothing)
        Return Value
    End Function

    <Fact> Sub ArrowsStepAndStopTrackPagesThumbDrags()
        Dim changes = 0
        AddHandler ValueChanged, Sub() changes += 1
        Assert.Equal({0, 1, 11, 45}, {Drag(10, 5, 5), Drag(10, 130, 130), Drag(10, 100, 100), Drag(10, 35, 69)})
        Value = 1000
        Assert.Equal(91, Drag(10, 130, 130))
        Assert.Equal(4, changes)
    End Sub

    <Fact> Sub HorizontalReadsXAndPaintsThumbAtValueAndDisabledLook()
        Orientation = MBScrollBar.MBScrollBarOrientation.Horizontal
        Size = New Size(140, 20)
        Assert.Equal(1, Drag(130, 10, 10))
        Value = 45
        Dim shot As New Bitmap(140, 20)
        DrawToBitmap(shot, ClientRectangle)
        Dim thumb = shot.GetPixel(70, 0)
        Assert.NotEqual(shot.GetPixel(30, 0), thumb)
        Assert.Equal(shot.GetPixel(30, 0), shot.GetPixel(80, 0))
        Enabled = False
        DrawToBitmap(shot, ClientRectangle)
        Assert.NotEqual(thumb, shot.GetPixel(70, 0))
    End Sub
End Class
