Partial Friend Class frmManageDesign
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only checking colour clears the plain option; unchecking colour leaves plain unchanged, and
    ''' no handler here clears colour when plain is checked.
    ''' </summary>
    Private Sub chkPrintableDefaultColor_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPrintableDefaultColor.CheckedChanged
        If chkPrintableDefaultColor.Checked = True Then
            If chkPrintableDefault.Checked = True Then chkPrintableDefault.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Same one-way rule as the printable pair.
    ''' </summary>
    Private Sub chkViewableDefaultColor_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkViewableDefaultColor.CheckedChanged
        If chkViewableDefaultColor.Checked = True Then
            If chkViewableDefault.Checked = True Then chkViewableDefault.Checked = False
        End If
    End Sub

    Private Sub frmManageDesign_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Activated
        'This code focuses on txtDesignName when the form is initially loaded.
        'Once the form is activated, this code traps the form active event and is disabled.
        If bFormLoaded = False Then
            txtDesignName.Focus()
            bFormLoaded = True
        End If
    End Sub

    Private Sub frmManageDesign_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        'Call garbage collection to clean up memory use.
        GC.Collect()
    End Sub

    Private Sub frmManageDesign_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        BackgroundImage = Functions.UI.GetEmbeddedImage("BackdropTexture.gif")

        Call PopulateFrmManageDesign()
        Functions.UI.ValidateFormPosition(Me)
    End Sub

    ''' <summary>
    ''' The calendar serves both date fields, so whoever shows it must first set Tag to
    ''' "RevisedDate" or "ApprovedDate"; any other Tag writes nothing.
    ''' </summary>
    Private Sub mcDate_DateSelected(ByVal sender As Object, ByVal e As DateRangeEventArgs) Handles mcDate.DateSelected
        'whichever date textbox was selected in Tag, send the selected date there

        Select Case CStr(mcDate.Tag)
            Case "RevisedDate"
                ' The Date is converted implicitly, so the text follows the current culture's date
                ' format.
                txtRevisedDate.Text = mcDate.SelectionStart

            Case "ApprovedDate"
                txtRevisionApprovedDate.Text = mcDate.SelectionStart

        End Select

        mcDate.Visible = False
        ' With Tag cleared, a selection made without a fresh Tag changes no field.
        mcDate.Tag = ""
    End Sub

    Private Sub mcDate_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles mcDate.LostFocus
        mcDate.Visible = False
        mcDate.Tag = ""
    End Sub
End Class
