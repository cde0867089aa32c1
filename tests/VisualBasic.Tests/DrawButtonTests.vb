Imports DataNavi

Public Class DrawButtonTests

    ''' <summary>
    ''' Exposes the Protected mouse handlers so a press can be simulated without a real mouse.
    ''' </summary>
    Private Class PressButton
        Inherits DataNavi.DrawButton

        Public Sub Down(ByVal button As MouseButtons)
            OnMouseDown(New MouseEventArgs(button, 1, 5, 5, 0))
        End Sub

        Public Sub Up(ByVal button As MouseButtons)
            OnMouseUp(New MouseEventArgs(button, 1, 5, 5, 0))
        End Sub
    End Class

    ''' <summary>
    ''' Renders the control as it would paint, so its look can be compared pixel by pixel.
    ''' </summary>
    Private Shared Function Paint(ByVal c As Control) As Bitmap
        Dim bmp As New Bitmap(c.Width, c.Height)
        c.DrawToBitmap(bmp, New Rectangle(0, 0, c.Width, c.Height))
        Return bmp
    End Function

    Private Shared Function SamePixels(ByVal a As Bitmap, ByVal b As Bitmap) As Boolean
        For y As Integer = 0 To a.Height - 1
            For x As Integer = 0 To a.Width - 1
                ' Both bitmaps come from the same control, so they share a size and every pixel
                ' can be compared directly.
                If a.GetPixel(x, y) <> b.GetPixel(x, y) Then Return False
            Next
        Next
        Return True
    End Function

    <Fact>
    Public Sub MutilLineTextIsJoinedIntoTextOnlyWithMultiLineOn()
        Dim b As New DataNavi.DrawButton
        b.Text = "x"
        b.MutilLineText = New String() {"A", "B"}
        ' While MultiLine is off, assigning MutilLineText leaves Text untouched.
        Assert.Equal("x", b.Text)
        b.MultiLine = True
        ' Every line is followed by vbCrLf, the last one included: {"A","B"} gives "A" vbCrLf "B"
        ' vbCrLf.
        Assert.Equal("A" & vbCrLf & "B" & vbCrLf, b.Text)
        b.MutilLineText = New String() {"C"}
        Assert.Equal("C" & vbCrLf, b.Text)
        b.MultiLine = False
        ' Turning MultiLine off keeps the last joined Text instead of restoring "x".
        Assert.Equal("C" & vbCrLf, b.Text)
    End Sub

    <Fact>
    Public Sub LooksPushedOnlyWhileTheLeftButtonIsDown()
        Dim b As New PressButton
        Dim normal As Bitmap = Paint(b)
        ' A right-button press must leave the drawing unchanged; only the left button gives the
        ' pushed look, and releasing it restores the normal look.
        b.Down(MouseButtons.Right)
        Assert.True(SamePixels(normal, Paint(b)))
        b.Down(MouseButtons.Left)
        Assert.False(SamePixels(normal, Paint(b)))
        b.Up(MouseButtons.Left)
        Assert.True(SamePixels(normal, Paint(b)))
    End Sub

End Class
