''' <summary>
''' Static about dialog; all text and the background image come from the designer.
''' </summary>
Friend Class frmShowAbout

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call

	End Sub

	'===================================================================================================
	' Members
	'===================================================================================================
	Private Functions As New TORVEDOR_Functions

	'===================================================================================================
	' Methods : Event Handlers
	'===================================================================================================
	Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
		Me.Close()
	End Sub

	Private Sub frmShowAbout_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		' Keeps the dialog on screen even though it is centered on its parent.
		Functions.UI.ValidateFormPosition(Me)
	End Sub

End Class
