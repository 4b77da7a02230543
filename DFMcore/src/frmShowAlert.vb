''' <summary>
''' Alert dialog with up to three buttons. The caller sets the button texts, DefaultButton and
''' FormWidth before showing it, then reads ReturnValue after a button closes the dialog.
''' </summary>
Friend Class frmShowAlert
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Selects which button gets focus and the blue color mode on the first activation. Only 1, 2
    ''' or 3 match a case in the Activated handler, so any other value leaves focus and colors as
    ''' designed.
    ''' </summary>
    Private iDefaultButton As Integer = 1
    ''' <summary>
    ''' Requested width in pixels. Zero or less means Load derives the width from the measured
    ''' prompt text.
    ''' </summary>
    Private iFormWidth As Integer = 0
    ''' <summary>
    ''' Holds the Text of the clicked button, so callers compare it against the caption they
    ''' supplied, for example "Yes".
    ''' </summary>
    Private sReturnValue As String = ""

    Private Functions As New TORVEDOR_Functions
    Private Constants As New TORVEDOR_Constants

    Private Const mciFudge As Integer = 4

    Public Property DefaultButton() As Integer
        Get
            Return iDefaultButton
        End Get
        Set(ByVal Value As Integer)
            iDefaultButton = Value
        End Set
    End Property

    Public Property FormWidth() As Integer
        Get
            Return iFormWidth
        End Get
        Set(ByVal Value As Integer)
            iFormWidth = Value
        End Set
    End Property

    Public Property ReturnValue() As String
        Get
            Return sReturnValue
        End Get
        Set(ByVal Value As String)
            sReturnValue = Value
        End Set
    End Property

    ''' <summary>
    ''' Hides empty buttons, widens the form if the visible buttons don't fit, then lays them out
    ''' left to right. Runs from Load after SetButtonWidth and again on every Resize, so positions
    ''' follow the current width.
    ''' </summary>
    Private Sub PlaceButtons()
        ' An empty first button is given "OK" so the dialog always has a way to close.
        If btn1.Text = "" Then btn1.Text = "OK"
        If btn2.Text = "" Then btn2.Visible = False
        If btn3.Text = "" Then btn3.Visible = False

        Dim iButtonGroupWidth As Integer
        iButtonGroupWidth = btn1.Width
        If btn2.Visible = True Then
            iButtonGroupWidth = iButtonGroupWidth + btn2.Width
        End If

        If btn3.Visible = True Then
            iButtonGroupWidth = iButtonGroupWidth + btn3.Width
        End If

        ' Only the sum of button widths is compared; the 40 px added here is the only margin, and
        ' the gaps between buttons are not counted.
        If Me.Width < iButtonGroupWidth Then
            Me.Width = iButtonGroupWidth + 40
        End If

        'If Two or three buttons at bottom
        If btn2.Visible = True Or btn3.Visible = True Then
            'center beginning of first button to Center of Form 
            btn1.Left = ((Me.GetMDIScaleWidth(Me) - iButtonGroupWidth) / 2) * 0.8
        Else
            ' A single button is centered exactly. With more buttons the start is pulled left to
            ' 80% of the centered offset to leave room for gaps, e.g. scale width 400 and group
            ' width 200 give offset 100, then a start of 80.
            btn1.Left = ((Me.GetMDIScaleWidth(Me) - iButtonGroupWidth) / 2)
        End If

        If btn2.Visible = True Then
            ' The gap is a quarter of btn1.Left (1.25 × 0.2 = 0.25), so a start of 80 gives 20 px
            ' gaps.
            btn2.Left = btn1.Left + btn1.Width + (btn1.Left * 1.25 * 0.2)
        End If

        ' When btn2 is hidden, btn3 follows btn1 with a double gap (0.5 × btn1.Left). btn3.Left is
        ' assigned even when btn3 is hidden.
        If btn2.Visible = True Then
            btn3.Left = btn2.Left + btn2.Width + (btn1.Left * 1.25 * 0.2)
        Else
            btn3.Left = btn1.Left + btn1.Width + (btn1.Left * 1.25 * 0.4)
        End If
    End Sub

    ''' <summary>
    ''' Sizes each button to its measured caption width plus 20 px padding. Must run before
    ''' PlaceButtons, which sums these widths. A button with empty text gets 20 px but is then
    ''' hidden by PlaceButtons.
    ''' </summary>
    Public Sub SetButtonWidth()
        Dim g As Graphics
        Dim i As Integer
        Dim iFudge As Integer = 20

        '//Button 1 stuff
        If btn1.Text = "" Then btn1.Text = "OK"
        ' Each Graphics object is disposed right after measuring, before the next button's is
        ' created.
        g = btn1.CreateGraphics
        i = CInt(g.MeasureString(btn1.Text, btn1.Font).Width)
        g.Dispose()
        btn1.Width = i + iFudge

        '//Button 2 stuff
        g = btn2.CreateGraphics
        i = CInt(g.MeasureString(btn2.Text, btn2.Font).Width)
        g.Dispose()
        btn2.Width = i + iFudge

        '//Button 3 stuff
        g = btn3.CreateGraphics
        i = CInt(g.MeasureString(btn3.Text, btn3.Font).Width)
        g.Dispose()
        btn3.Width = i + iFudge
    End Sub

    ''' <summary>
    ''' Usable client height: the client height minus controls docked Top or Bottom whose container
    ''' control is this form, less 4 px.
    ''' </summary>
    Private Function GetMDIScaleHeight(ByVal mdi As Form) As Integer
        Dim cCtrl As Control
        Dim iTotal As Integer
        Dim iHeight As Integer

        iTotal = mdi.ClientSize.Height
        For Each cCtrl In mdi.Controls
            With cCtrl
                If .GetContainerControl Is mdi Then
                    If (.Dock = DockStyle.Top) Or (.Dock = DockStyle.Bottom) Then
                        iTotal = iTotal - (cCtrl.Size.Height)
                    End If
                End If
            End With
        Next
        iHeight = iTotal - 4
        GetMDIScaleHeight = iHeight
    End Function

    ''' <summary>
    ''' Usable client width, computed the same way with Left/Right docking. Example: client width
    ''' 500 with one 100 px left-docked panel gives 500 − 100 − 4 = 396.
    ''' </summary>
    Private Function GetMDIScaleWidth(ByVal mdi As Form) As Integer
        Dim cCtrl As Control
        Dim iTotal As Integer
        Dim iWidth As Integer

        iTotal = mdi.ClientSize.Width
        For Each cCtrl In mdi.Controls
            With cCtrl
                If .GetContainerControl Is mdi Then
                    If (.Dock = DockStyle.Left) Or (.Dock = DockStyle.Right) Then
                        iTotal = iTotal - (cCtrl.Size.Width)
                    End If
                End If
            End With
        Next
        iWidth = iTotal - 4
        GetMDIScaleWidth = iWidth
    End Function

    ''' <summary>
    ''' Width is settled first, from FormWidth or the measured prompt. Then buttons are sized and
    ''' placed, height is derived from the prompt wrapped at the new width, and the form is centered
    ''' in the primary screen's working area.
    ''' </summary>
    Private Sub frmShowAlert_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim g As Graphics
        g = txtPrompt.CreateGraphics
        Dim iTickWidth As Integer
        Dim iTickHeight As Integer
        Dim iBorderHeight As Integer

        Me.BackgroundImage = Functions.UI.GetEmbeddedImage("BackdropTexture.gif")

        '//Get prompt width
        If FormWidth > 0 Then
            ' Explicit widths are capped at 80% of the working width. Widths under 320 make the
            ' prompt box 320 px by adding the form's space around the prompt (Me.Width −
            ' txtPrompt.Width).
            If FormWidth > Screen.PrimaryScreen.WorkingArea.Width * 0.8 Then
                Me.Width = Screen.PrimaryScreen.WorkingArea.Width * 0.8
            ElseIf FormWidth < 320 Then
                ' Example: form 400 and prompt 360 give Me.Width = 320 + 400 − 360 = 360.
                Me.Width = 320 + Me.Width - txtPrompt.Width
            Else
                Me.Width = FormWidth
            End If
        Else
            ' Measured as one unwrapped line and capped at half the working width; wrapping is
            ' handled later by the height measurement.
            iTickWidth = g.MeasureString(txtPrompt.Text, txtPrompt.Font).Width
            If iTickWidth > Screen.PrimaryScreen.WorkingArea.Width * 0.5 Then
                Me.Width = Screen.PrimaryScreen.WorkingArea.Width * 0.5
            ElseIf iTickWidth < 320 Then
                Me.Width = 320 + Me.Width - txtPrompt.Width
            Else
                Me.Width = iTickWidth + Me.Width - txtPrompt.Width
            End If
        End If

        '//Set the button properties and placement
        SetButtonWidth()
        PlaceButtons()

        '//Get the overhead on the form
        iBorderHeight = Me.Height - txtPrompt.Height + 16

        '//Get the prompt height
        iTickHeight = g.MeasureString(txtPrompt.Text, txtPrompt.Font, txtPrompt.Width).Height + iBorderHeight
        g.Dispose()

        '//If the prompt height + form overhead is less than desktop size
        If iTickHeight < Screen.PrimaryScreen.WorkingArea.Height * 0.8 Then
            Me.Height = iTickHeight
            txtPrompt.ScrollBars = ScrollBars.None
        Else
            Me.Height = Screen.PrimaryScreen.WorkingArea.Height * 0.8
            ' This width change raises Resize, which re-runs PlaceButtons for the new width.
            Me.Width = 480
            txtPrompt.ScrollBars = ScrollBars.Vertical
        End If

        '//Center the Form
        Me.Top = (Screen.PrimaryScreen.WorkingArea.Height - Me.Height) / 2
        Me.Left = (Screen.PrimaryScreen.WorkingArea.Width - Me.Width) / 2
    End Sub

    ''' <summary>
    ''' Keeps buttons laid out after any size change, including those made in Load.
    ''' </summary>
    Private Sub frmShowAlert_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        PlaceButtons()
    End Sub

    ''' <summary>
    ''' All three buttons set DialogResult.OK, which closes a modal dialog, so callers tell them
    ''' apart only by ReturnValue.
    ''' </summary>
    Private Sub btn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn1.Click
        ReturnValue = btn1.Text
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub btn2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn2.Click
        ReturnValue = btn2.Text
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub btn3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn3.Click
        ReturnValue = btn3.Text
        Me.DialogResult = DialogResult.OK
    End Sub

    ''' <summary>
    ''' Activated fires each time the dialog regains focus. The empty-Tag check limits the focus and
    ''' highlighting of the default button to the first activation; any non-empty Tag skips it.
    ''' </summary>
    Private Sub frmShowAlert_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        If CStr(Me.Tag) = "" Then
            Select Case DefaultButton
                Case 1
                    btn1.Focus()
                    btn1.ColorMode = LANLARELButton.ColorModeEnum.Blue
                Case 2
                    btn2.Focus()
                    btn2.ColorMode = LANLARELButton.ColorModeEnum.Blue
                Case 3
                    btn3.Focus()
                    btn3.ColorMode = LANLARELButton.ColorModeEnum.Blue
            End Select

            ' Marks the first activation as done. The value itself is not read elsewhere in this
            ' class.
            Me.Tag = "something"
        End If

    End Sub
End Class
