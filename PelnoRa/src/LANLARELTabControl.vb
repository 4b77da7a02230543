''' <summary>
''' Paints its own tab headers from the DrawItem event: a selected tab gets the blue tab image and a
''' bold copy of the font, every other tab the gray image and the regular font, with the trimmed
''' page text centred on top. When the last tab is drawn it also fills the strip to the right of the
''' tabs, either with a slice of the background picture or with LANLARELBackColor. Each tab's pass
''' then draws a 3-pixel line image across the full width under the tabs. Both properties repaint
''' only when their value actually changes.
''' </summary>
Public Class LANLARELTabControl

    Public Sub New()
        MyBase.New()

        'This call is required by the Component Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Me.ResizeRedraw = True

        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)

    End Sub

    ''' <summary>
    ''' True paints the strip beside the last tab from picBackground; False fills it with
    ''' LANLARELBackColor instead.
    ''' </summary>
    Private mblnLANLARELDrawBackground As Boolean = True
    ''' <summary>
    ''' Starts as the system control colour and only matters while LANLARELDrawBackground is False.
    ''' </summary>
    Private mBackColor As Color = SystemColors.Control

    <System.ComponentModel.DefaultValue(True), _
    System.ComponentModel.Browsable(True), _
     System.ComponentModel.Category("LANLAREL")> _
    Public Property LANLARELDrawBackground() As Boolean
        Get
            Return mblnLANLARELDrawBackground
        End Get
        Set(ByVal Value As Boolean)
            ' The comparison avoids a needless repaint when the same value is assigned again.
            If mblnLANLARELDrawBackground <> Value Then
                mblnLANLARELDrawBackground = Value
                Me.Invalidate()
            End If
        End Set
    End Property

    <System.ComponentModel.Browsable(True), _
     System.ComponentModel.Category("LANLAREL")> _
     Public Property LANLARELBackColor() As Color
        Get
            Return mBackColor
        End Get
        Set(ByVal Value As Color)
            If Not mBackColor.Equals(Value) Then
                mBackColor = Value
                Me.Invalidate()
            End If
        End Set
    End Property

    Private Sub LANLARELTabControl_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles Me.DrawItem
        Dim graphTemp As Graphics
        Dim brushText As Brush
        Dim stfFormat As StringFormat
        Dim fntNormal As Font
        Dim strText As String

        ' Trimmed so leading or trailing spaces in a page's Text don't shift the centred label.
        strText = TabPages(e.Index).Text.Trim
        brushText = New SolidBrush(Me.ForeColor)
        stfFormat = New StringFormat
        stfFormat.Alignment = StringAlignment.Center
        stfFormat.LineAlignment = StringAlignment.Center

        ' Any state that includes Selected gets the blue image and bold font.
        If (e.State And DrawItemState.Selected) = DrawItemState.Selected Then
            e.Graphics.DrawImage(picBlueTab.Image, _
             New RectangleF(e.Bounds.X, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height))
            ' A new Font is made on both branches, so the single Dispose at the end always
            ' releases a font this method owns and never Me.Font.
            fntNormal = New Font(Me.Font, FontStyle.Bold)
        Else
            e.Graphics.DrawImage(picGrayTab.Image, _
             New RectangleF(e.Bounds.X, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height))
            fntNormal = New Font(Me.Font, Me.Font.Style)
        End If

        e.Graphics.DrawString(strText, _
         fntNormal, _
         brushText, _
         New RectangleF(e.Bounds.X, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height), _
         stfFormat)
        e.DrawFocusRectangle()

        ' The strip and tab line lie outside e.Bounds, so they are drawn on a separate Graphics
        ' from the control, released at the end.
        graphTemp = Me.CreateGraphics

        ' For the last tab at X 150 with Width 60, the strip starts at 212 and is Me.Width * 2
        ' wide and 19 high, reaching past the right edge.
        If e.Index = Me.TabCount - 1 Then
            If mblnLANLARELDrawBackground Then
                ' The source rectangle takes only the left 100 by 19 pixels of the image and
                ' stretches them across the whole strip.
                graphTemp.DrawImage(picBackground.Image, _
                 New RectangleF(e.Bounds.X + e.Bounds.Width + 2, 0, Me.Width * 2, 19), _
                 New RectangleF(0, 0, 100, 19), _
                 GraphicsUnit.Pixel)
            Else
                Using brushBack As New SolidBrush(Me.LANLARELBackColor)
                    graphTemp.FillRectangle( _
                     brushBack, _
                     New RectangleF(e.Bounds.X + e.Bounds.Width + 2, 0, Me.Width * 2, 19))
                End Using
            End If
        End If

        ' Drawn on every tab's pass, at y 19 just below the 19-pixel strip, spanning the control's
        ' full width.
        graphTemp.DrawImage(picTabLine.Image, _
         New RectangleF(0, 19, Me.Width, 3))

        graphTemp.Dispose()
        fntNormal.Dispose()
        stfFormat.Dispose()
        brushText.Dispose()

    End Sub

End Class
