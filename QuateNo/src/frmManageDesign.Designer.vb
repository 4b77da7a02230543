Partial Class frmManageDesign
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnAdd As PelnoRa.LANLARELButton
    Friend WithEvents lstBlocks As System.Windows.Forms.ListBox
    Friend WithEvents txtBlocks As System.Windows.Forms.TextBox
    Friend WithEvents lblBlocks As System.Windows.Forms.Label
End Class
