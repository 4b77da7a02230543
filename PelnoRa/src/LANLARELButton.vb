''' <summary>
''' Text is the property the designer selects first.
''' </summary>
<System.ComponentModel.DefaultProperty("Text")> _
Public Class LANLARELButton

    Public Sub New()
        MyBase.New()

        'This call is required by the Component Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Me.ResizeRedraw = True

        ' The style must be set before the transparent BackColor on the next line. Without it,
        ' assigning Color.Transparent throws.
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        Me.BackColor = Color.Transparent

        ' The base font is fixed to Arial 8 bold on construction. The designer may replace it
        ' afterwards.
        MyBase.Font = New Font("Arial", 8, FontStyle.Bold)
    End Sub

    Public Enum ColorModeEnum
        Blue
        Grey
        Button
        Style2003
        Group
        Regular
        [Optional]
        Cancel
        CancelColor
        Control
        Highlightable
        LANLARELDialogs
        Lighter
        Normal
        Primary
        Secondary
        StandardColor
    End Enum

    Private mblnIsMouseOver As Boolean
    Private mblnOffsetText As Boolean
    Private mblnHasFocus As Boolean
    Private mblnEnabled As Boolean = True
    Private mintColorMode As LANLARELButton.ColorModeEnum = LANLARELButton.ColorModeEnum.Grey

    ''' <summary>
    ''' This must match the field's initial Grey, or the designer writes the value out needlessly.
    ''' </summary>
    <System.ComponentModel.DefaultValue(LanlarelButton.ColorModeEnum.Grey)> _
     Public Property ColorMode() As ColorModeEnum
        Get
            Return mintColorMode
        End Get
        Set(ByVal Value As ColorModeEnum)
            ' Values outside the enum are ignored and cause no repaint.
            If Value = ColorModeEnum.Blue Or Value = ColorModeEnum.Grey Then
                mintColorMode = Value
                Me.Invalidate()
            End If
        End Set
    End Property

    Protected Overrides Sub OnGotFocus(ByVal e As System.EventArgs)
        'set MyBase'
        MyBase.OnGotFocus(e)
        mblnHasFocus = True
        ' redraw'
        Me.Invalidate()
    End Sub

    Protected Overrides Sub OnLostFocus(ByVal e As System.EventArgs)
        'set MyBase'
        MyBase.OnLostFocus(e)
        mblnHasFocus = False
        'redraw'
        Me.Invalidate()
    End Sub

    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        'set MyBase'
        MyBase.OnMouseDown(e)
        'make sure to offset text'
        mblnOffsetText = True
        'redraw'
        Me.Invalidate()
    End Sub

    Protected Overrides Sub OnClick(ByVal e As System.EventArgs)
        ' The button repaints unpressed at once, before any Click handler runs. A handler that
        ' opens a dialog therefore does not leave the text offset.
        mblnOffsetText = False
        Me.Refresh()
        MyBase.OnClick(e)
    End Sub

    Protected Overrides Sub OnMouseUp(ByVal e As System.Windows.Forms.MouseEventArgs)
        'set MyBase'
        MyBase.OnMouseUp(e)

        'no need to offset text'
        mblnOffsetText = False
        'redraw'
        Me.Invalidate()
    End Sub

    Protected Overrides Sub OnMouseEnter(ByVal e As System.EventArgs)
        'set MyBase'
        MyBase.OnMouseEnter(e)

        'change flag to indicate that the mouse is over the form'
        mblnIsMouseOver = True
        'redraw'
        Me.Invalidate()
    End Sub

    Protected Overrides Sub OnMouseLeave(ByVal e As System.EventArgs)
        'set MyBase'
        MyBase.OnMouseLeave(e)

        'change flag to indicate that the mouse is not over the form'
        mblnIsMouseOver = False
        'redraw'
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' MyBase.OnPaint is never called, so the base button drawing and Paint event subscribers do
    ''' not run.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim stfFormat As New StringFormat
        Dim sbrText As SolidBrush
        Dim rtfBounds As RectangleF

        'draw background'
        InvokePaintBackground(Me, e)

        sbrText = New SolidBrush(Me.ForeColor)
        rtfBounds = New RectangleF(0, 0, Me.Width, Me.Height)

        'draw image'
        If mblnIsMouseOver Then
            'image is an active image'
            If mintColorMode = ColorModeEnum.Blue Then
                ' The image is stretched over the whole control. Hover selects the active image.
                ' Pressing is shown only by the text offset.
                e.Graphics.DrawImage(picBlueActive.Image, rtfBounds)
            Else
                e.Graphics.DrawImage(picGrayActive.Image, rtfBounds)
            End If
        Else
            'image is a default image'
            If mintColorMode = ColorModeEnum.Blue Then
                e.Graphics.DrawImage(picBlueDefault.Image, rtfBounds)
            Else
                e.Graphics.DrawImage(picGrayDefault.Image, rtfBounds)
            End If
        End If

        'draw image'
        If Not Me.Image Is Nothing Then
            'if there's an image, draw it before the text'
            Dim intImageLeft As Integer
            Dim intImageTop As Integer

            If Me.ImageAlign = ContentAlignment.MiddleCenter Then
                ' For example, a 90 px wide button with a 16 px image gives (90 - 16) \ 2 = 37.
                intImageLeft = (Me.Width - Me.Image.Width) \ 2
                intImageTop = (Me.Height - Me.Image.Height) \ 2
            Else
                ' Any other alignment puts the image 6 px from the left and centres it vertically.
                intImageLeft = 6
                intImageTop = (Me.Height - Me.Image.Height) \ 2
            End If
            If Me.Enabled Then
                e.Graphics.DrawImage(Me.Image, intImageLeft, intImageTop)
            Else
                ControlPaint.DrawImageDisabled(e.Graphics, Me.Image, intImageLeft, intImageTop, Color.Transparent)
            End If
            'increase the string's starting point to just after the image'
            rtfBounds = New RectangleF(Me.Image.Width + 6, 0, Me.Width - Me.Image.Width - 12, Me.Height)
        End If

        'set string alignment'
        stfFormat.Alignment = StringAlignment.Center
        stfFormat.LineAlignment = StringAlignment.Center

        'create rectangle where text will be painted'
        If mblnOffsetText Then
            'offset text if necessary'
            rtfBounds = New RectangleF(rtfBounds.X + 3, rtfBounds.Y + 3, rtfBounds.Width - 3, rtfBounds.Height - 3)
        End If

        'if the button is disabled, then print the text in a gray brush'
        If Me.Enabled = False Then
            ' Disabled text is gray, matching the image drawn by DrawImageDisabled.
            sbrText.Color = Color.Gray
        End If

        e.Graphics.DrawString(Me.Text, Me.Font, sbrText, rtfBounds, stfFormat)
        sbrText.Dispose()
        stfFormat.Dispose()

        If mblnHasFocus Then
            'draw the focus rectangle if focused'
            Dim pen As New Pen(Color.Black)
            pen.DashStyle = Drawing2D.DashStyle.Dot
            ' The frame is inset 9 px at the sides and 3 px at the top. On a 90x21 button it is
            ' 72x14 at (9,3).
            e.Graphics.DrawRectangle(pen, 9, 3, Me.Width - 18, Me.Height - 7)
            pen.Dispose()
        End If
    End Sub

    'checking for keydowns and ups to offset the text'
    Protected Overrides Sub OnKeyDown(ByVal e As System.Windows.Forms.KeyEventArgs)
        'set MyBase'
        MyBase.OnKeyDown(e)
        ' Only Space shows the pressed offset; Enter does not.
        If e.KeyCode = Keys.Space Then
            mblnOffsetText = True
            Me.Invalidate()
        End If
    End Sub

    Protected Overrides Sub OnKeyUp(ByVal e As System.Windows.Forms.KeyEventArgs)
        'set MyBase'
        MyBase.OnKeyUp(e)
        If e.KeyCode = Keys.Space Then
            mblnOffsetText = False
            Me.Invalidate()
        End If
    End Sub

#Region " Properties "
    Public Overrides Property Text() As String
        Get
            Return MyBase.Text
        End Get
        Set(ByVal Value As String)
            MyBase.Text = Value
            ' OnPaint draws the text itself, so a change needs an explicit repaint.
            Me.Invalidate()
        End Set
    End Property
#End Region

End Class
