' Draws a button-like control entirely in OnPaint, using ControlPaint for the frame and DrawString
' for the text. The frame shows as pushed while the left mouse button is held, and otherwise uses
' MyButtonState. Every property that affects the look calls Invalidate, directly or through
' TextChanged, so the next paint picks it up. When MultiLine is on, the lines in MutilLineText are
' joined into Text, which is what actually gets painted.
Imports System.ComponentModel

Public Class DrawButton
    Inherits Control

    ''' <summary>
    ''' True only between a left-button press and release; while set, it overrides MyButtonState
    ''' when the frame is drawn.
    ''' </summary>
    Private mChecked As Boolean
    Private mMultiLine As Boolean
    Private mTextAlign As ContentAlignment
    Private mMutilLineText() As String
    Private mMyButtonState As ButtonState

    Sub New()
        Me.Size = New System.Drawing.Size(75, 23)
        ' Starts the caption from the control's own ToString result, so a new control shows
        ' non-empty text.
        Text = Me.ToString
        TextAlign = ContentAlignment.MiddleCenter
        ' Repaints the whole control on resize, since the frame and text rectangles are built from
        ' Width and Height.
        Me.ResizeRedraw = True
        mMyButtonState = ButtonState.Normal
    End Sub

    <CategoryAttribute("DotNetMagazine")> _
    Public Property MyButtonState() As ButtonState
    Get
        Return mMyButtonState
    End Get
    Set(ByVal Value As ButtonState)
        mMyButtonState = Value
        Invalidate()
    End Set
    End Property

    <CategoryAttribute("DotNetMagazine")> _
    Public Property MutilLineText() As String()
    Get
        Return mMutilLineText
    End Get
    Set(ByVal Value As String())
        Dim joined As String
        mMutilLineText = Value
        ' Lines are joined only when MultiLine is on; otherwise they are just stored for a later
        ' switch to MultiLine. Each line, the last included, gets a trailing CRLF, so {"A","B"}
        ' gives "A", CRLF, "B", CRLF.
        If mMultiLine = False OrElse mMutilLineText Is Nothing Then
        Else
            Dim line As String
            For Each line In mMutilLineText
                joined = joined + line & vbCrLf
            Next
            ' Setting Text raises TextChanged, whose override repaints the control.
            Text = joined
        End If
    End Set
    End Property

    <CategoryAttribute("DotNetMagazine")> _
    Public Property MultiLine() As Boolean
    Get
        Return mMultiLine
    End Get
    Set(ByVal Value As Boolean)
        mMultiLine = Value
        ' Turning MultiLine on reapplies the stored lines to Text; turning it off leaves Text as
        ' it was.
        If mMultiLine Then

            If IsNothing(mMutilLineText) = False Then
                MutilLineText = mMutilLineText
            End If
        End If
        Invalidate()
    End Set
    End Property


    <CategoryAttribute("DotNetMagazine")> _
    Public Property TextAlign() As ContentAlignment
    Get
        Return mTextAlign
    End Get
    Set(ByVal Value As ContentAlignment)
        mTextAlign = Value
        Invalidate()
    End Set
    End Property

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)


        MyBase.OnPaint(e)

        ' The frame starts one pixel in from the top-left corner, with the full width and height
        ' less one.
        Dim BtnMrkRec As System.Drawing.Rectangle = _
        New System.Drawing.Rectangle(1, 1, Width - 1, Height - 1)
        Dim sbTxt As New System.Drawing.SolidBrush(ForeColor)
        Dim t As RectangleF = New RectangleF(0, 0, Width, Height)

        Dim sf As New StringFormat

        If mChecked Then
            ControlPaint.DrawButton(e.Graphics, BtnMrkRec, ButtonState.Pushed)
        Else
            ControlPaint.DrawButton(e.Graphics, BtnMrkRec, MyButtonState)
        End If


        ' Horizontal alignment comes from the column of TextAlign (Left, Center, Right), and the
        ' next Select takes vertical alignment from its row (Top, Middle, Bottom).
        Select Case TextAlign
            Case System.Drawing.ContentAlignment.BottomLeft, _
            System.Drawing.ContentAlignment.MiddleLeft, System.Drawing.ContentAlignment.TopLeft
                sf.Alignment = System.Drawing.StringAlignment.Near
            Case System.Drawing.ContentAlignment.BottomCenter, _
            System.Drawing.ContentAlignment.MiddleCenter, System.Drawing.ContentAlignment.TopCenter
                ' 水平方向の中央
                sf.Alignment = System.Drawing.StringAlignment.Center
            Case System.Drawing.ContentAlignment.BottomRight, _
            System.Drawing.ContentAlignment.MiddleRight, System.Drawing.ContentAlignment.TopRight
                ' 水平方向の右端
                sf.Alignment = System.Drawing.StringAlignment.Far
        End Select
        Select Case TextAlign
            Case System.Drawing.ContentAlignment.TopLeft, _
            System.Drawing.ContentAlignment.TopCenter, System.Drawing.ContentAlignment.TopRight
                sf.LineAlignment = System.Drawing.StringAlignment.Near
            Case System.Drawing.ContentAlignment.MiddleLeft, _
            System.Drawing.ContentAlignment.MiddleCenter, System.Drawing.ContentAlignment.MiddleRight
                ' 垂直方向の中央
                sf.LineAlignment = System.Drawing.StringAlignment.Center
            Case System.Drawing.ContentAlignment.BottomLeft, _
            System.Drawing.ContentAlignment.BottomCenter, System.Drawing.ContentAlignment.BottomRight
                ' 垂直方向の下端
                sf.LineAlignment = System.Drawing.StringAlignment.Far
        End Select


        ' Multi-line text is moved down 2 pixels and may wrap; single-line text is kept on one
        ' line with NoWrap.
        If Me.MultiLine Then
            t.Y = t.Y + 2
            t.Height = t.Height - 2
            e.Graphics.DrawString(Me.Text, Me.Font, sbTxt, t, sf)
        Else
            sf.FormatFlags = StringFormatFlags.NoWrap
            e.Graphics.DrawString(Me.Text, Me.Font, sbTxt, t, sf)
        End If

        ' The brush and format are created on every paint, so they are released here each time.
        sbTxt.Dispose()
        sf.Dispose()

    End Sub

    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseDown(e)
        ' Only the left button changes the pressed look; other buttons still reach the base
        ' handler.
        If e.Button = MouseButtons.Left Then
            mChecked = True
            Invalidate()
        End If
    End Sub

    Protected Overrides Sub OnMouseUp(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseUp(e)
        If e.Button = MouseButtons.Left Then
            mChecked = False
            Invalidate()
        End If

    End Sub

    Protected Overrides Sub OnTextChanged(ByVal e As System.EventArgs)
        MyBase.OnTextChanged(e)
        ' A new caption needs a repaint, since OnPaint is what draws the text.
        Invalidate()
    End Sub
End Class
