''' <summary>
''' Shows a message with an optional, expandable details pane. The caller sets Message, Details and
''' optionally FormWidth before showing the form. Load turns "||" markers into line breaks, hides
''' the Details button when there are no details, picks a width and centers the form. The Details
''' button toggles between an expanded layout sized to the measured details text within screen
''' limits and a collapsed height of 216; the OK button closes and disposes the form.
''' </summary>
Friend Class frmShowMessage
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Stored raw and copied into txtMessage only in Load, so setting it after Load changes nothing
    ''' on screen.
    ''' </summary>
    Private sMessage As String = ""
    Private sDetails As String = ""
    ''' <summary>
    ''' Zero or less means Load measures the message text instead.
    ''' </summary>
    Private iFormWidth As Integer = 0

    Private Functions As New TORVEDOR_Functions
    Private Constants As New TORVEDOR_Constants

    Private Const mciFudge As Integer = 4

    Public Property Message() As String
        Get
            Return sMessage
        End Get
        Set(ByVal Value As String)
            sMessage = Value
        End Set
    End Property

    Public Property Details() As String
        Get
            Return sDetails
        End Get
        Set(ByVal Value As String)
            sDetails = Value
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

    ''' <summary>
    ''' Usable client height: the client height minus controls docked Top or Bottom in this form,
    ''' less 4 px. The details sizing uses it to find the form height lying outside the usable area.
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

    Private Sub frmShowException_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackgroundImage = Functions.UI.GetEmbeddedImage("BackdropTexture.gif")

        '//Change the custom line feed to vb linefeed
        txtMessage.Text = Replace(sMessage, "||", vbCrLf)
        ' Details use the same "||" conversion; an empty result hides btnDetails.
        txtDetails.Text = Replace(sDetails, "||", vbCrLf)

        '//If no details, don't show the details button
        If txtDetails.Text = "" Then
            btnDetails.Visible = False
        End If

        '//Get prompt width
        If FormWidth > 0 Then
            ' Explicit widths are capped at 70% of the working width. Under 250, the message box
            ' ends up 250 px wide plus 10 px extra.
            If FormWidth > Screen.PrimaryScreen.WorkingArea.Width * 0.7 Then
                Me.Width = Screen.PrimaryScreen.WorkingArea.Width * 0.7
            ElseIf FormWidth < 250 Then
                Me.Width = 250 + (Me.Width - txtMessage.Width) + 10
            Else
                Me.Width = FormWidth
            End If
        Else
            '//Vars to determine real MessageBox height and width
            Dim g As Graphics
            g = txtMessage.CreateGraphics
            Dim iTickWidth As Integer

            ' Measured as one unwrapped line. The test uses 60% but the cap is 70%, so with a
            ' working width of 1000 a measured 650 gives a 700 px form.
            iTickWidth = g.MeasureString(txtMessage.Text, txtMessage.Font).Width
            g.Dispose()
            If iTickWidth > Screen.PrimaryScreen.WorkingArea.Width * 0.6 Then
                Me.Width = Screen.PrimaryScreen.WorkingArea.Width * 0.7
            ElseIf iTickWidth < 250 Then
                Me.Width = 250 + (Me.Width - txtMessage.Width) + 10
            Else
                Me.Width = iTickWidth + (Me.Width - txtMessage.Width) + 10
            End If
        End If

        Me.Top = (Screen.PrimaryScreen.WorkingArea.Height - Me.Height) / 2
        Me.Left = (Screen.PrimaryScreen.WorkingArea.Width - Me.Width) / 2
    End Sub

    ''' <summary>
    ''' Closes and disposes the form, so this instance cannot be shown again.
    ''' </summary>
    Private Sub btnOne_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOne.Click
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub btnDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDetails.Click
        ' The button caption is the toggle state, so this literal and the captions set below must
        ' match exactly.
        If btnDetails.Text = "Details >>" Then
            Dim g As Graphics
            Dim iTickHeight As Integer
            Dim iTickWidth As Integer

            g = txtDetails.CreateGraphics
            ' Only widens the form for details wider than their box; it never shrinks here.
            iTickWidth = g.MeasureString(txtDetails.Text, txtDetails.Font).Width
            If iTickWidth > Screen.PrimaryScreen.WorkingArea.Width * 0.6 Then
                Me.Width = Screen.PrimaryScreen.WorkingArea.Width * 0.7
            ElseIf iTickWidth > txtDetails.Width Then
                Me.Width = iTickWidth + (Me.Width - txtDetails.Width) + 10
            End If

            '//Get the prompt height
            iTickHeight = g.MeasureString(txtDetails.Text, txtDetails.Font, txtDetails.Width).Height + txtDetails.Top + Me.Height - Me.GetMDIScaleHeight(Me) + 25
            g.Dispose()


            '//If the prompt height + form overhead is less than desktop size
            If iTickHeight < Screen.PrimaryScreen.WorkingArea.Height * 0.8 Then
                Me.Height = iTickHeight
            Else
                Me.Height = Screen.PrimaryScreen.WorkingArea.Height * 0.8
            End If

            ' The message box shrinks to 112 and stops anchoring to the bottom, so resizing no
            ' longer stretches it over the details.
            txtMessage.Height = 112
            txtMessage.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right

            ' Details fill the usable height below their top, less 6 px.
            txtDetails.Height = Me.GetMDIScaleHeight(Me) - txtDetails.Top - 6

            txtDetails.Visible = True
            btnDetails.Text = "<< Details"

            ' Recenters only when the expanded form runs past the bottom or right edge of the
            ' working area.
            If Me.Top + Me.Height > Screen.PrimaryScreen.WorkingArea.Height Then
                Me.Top = (Screen.PrimaryScreen.WorkingArea.Height - Me.Height) / 2
            End If

            If Me.Left + Me.Width > Screen.PrimaryScreen.WorkingArea.Width Then
                Me.Left = (Screen.PrimaryScreen.WorkingArea.Width - Me.Width) / 2
            End If
        Else
            ' Collapsing restores the fixed 216 height and re-anchors the message box to the
            ' bottom so it grows with the form again.
            txtDetails.Visible = False
            Me.Height = 216
            txtMessage.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right Or AnchorStyles.Bottom
            btnDetails.Text = "Details >>"
        End If


    End Sub
End Class
