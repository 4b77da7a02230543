''' <summary>
''' License-acceptance dialog: the Next button's enabled state follows the agreement check box, and
''' Next or Cancel closes the form with OK or Cancel as its DialogResult for the caller. Loading
''' applies an embedded backdrop image, then centers the form.
''' </summary>
Public Class frmEULA

    Dim Functions As New AI_Functions
    Dim Constants As New AI_Constants

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub chkAgree_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAgree.CheckedChanged
        btnNext.Enabled = chkAgree.Checked
    End Sub

    Private Sub frmEULA_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Any exception while loading the image is ignored, so the form still opens without the
        ' backdrop.
        Try
            Me.BackgroundImage = Functions.GetEmbeddedImage("BackdropTexture.gif")
        Catch ex As Exception

        End Try

        Me.CenterToScreen()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
End Class
