''' <summary>
''' One-line input dialog in the style of frmShowAlert. OK closes it with DialogResult.OK, Cancel
''' with DialogResult.Cancel; the caller reads txtInput.
''' </summary>
Friend Class frmShowInputBox
    Inherits System.Windows.Forms.Form

    Private Functions As New TORVEDOR_Functions

    Private Sub frmShowInputBox_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackgroundImage = Functions.UI.GetEmbeddedImage("BackdropTexture.gif")
        Me.Top = (Screen.PrimaryScreen.WorkingArea.Height - Me.Height) / 2
        Me.Left = (Screen.PrimaryScreen.WorkingArea.Width - Me.Width) / 2
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub
End Class
