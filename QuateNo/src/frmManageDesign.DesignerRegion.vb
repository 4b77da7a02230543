Partial Friend Class frmManageDesign
    Inherits Form

#Region " Windows Form Designer generated code "

#End Region

End Class
