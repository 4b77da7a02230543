Partial Class frmManagexRef
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents btnOK As PelnoRa.LANLARELButton
    Friend WithEvents dgXref As System.Windows.Forms.DataGrid
    Friend WithEvents btnCancel As PelnoRa.LANLARELButton
    Friend WithEvents grpSavedPath As System.Windows.Forms.GroupBox
    Friend WithEvents txtSavedPath As System.Windows.Forms.TextBox
    Friend WithEvents btnSavedPath As PelnoRa.LANLARELButton
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnOK = New PelnoRa.LANLARELButton()
        Me.dgXref = New System.Windows.Forms.DataGrid()
        Me.btnCancel = New PelnoRa.LANLARELButton()
        Me.grpSavedPath = New System.Windows.Forms.GroupBox()
        Me.btnSavedPath = New PelnoRa.LANLARELButton()
        Me.txtSavedPath = New System.Windows.Forms.TextBox()
        CType(Me.dgXref, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpSavedPath.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.BackColor = System.Drawing.SystemColors.Control
        Me.btnOK.ColorMode = PelnoRa.LANLARELButton.ColorModeEnum.Normal
        Me.btnOK.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.btnOK.Location = New System.Drawing.Point(568, 240)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(80, 21)
        Me.btnOK.TabIndex = 6
        Me.btnOK.Text = "OK"
        '
        'dgXref
        '
        Me.dgXref.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgXref.DataMember = ""
        Me.dgXref.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgXref.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.dgXref.Location = New System.Drawing.Point(8, 8)
        Me.dgXref.Name = "dgXref"
        Me.dgXref.Size = New System.Drawing.Size(648, 224)
        Me.dgXref.TabIndex = 14
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.ColorMode = PelnoRa.LANLARELButton.ColorModeEnum.Cancel
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.btnCancel.Location = New System.Drawing.Point(568, 272)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 21)
        Me.btnCancel.TabIndex = 15
        Me.btnCancel.Text = "Cancel"
        '
        'grpSavedPath
        '
        Me.grpSavedPath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpSavedPath.Controls.Add(Me.btnSavedPath)
        Me.grpSavedPath.Controls.Add(Me.txtSavedPath)
        Me.grpSavedPath.Location = New System.Drawing.Point(16, 240)
        Me.grpSavedPath.Name = "grpSavedPath"
        Me.grpSavedPath.Size = New System.Drawing.Size(528, 56)
        Me.grpSavedPath.TabIndex = 16
        Me.grpSavedPath.TabStop = False
        Me.grpSavedPath.Text = "Saved Path"
        Me.grpSavedPath.Visible = False
        '
        'btnSavedPath
        '
        Me.btnSavedPath.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSavedPath.BackColor = System.Drawing.SystemColors.Control
        Me.btnSavedPath.ColorMode = PelnoRa.LANLARELButton.ColorModeEnum.Cancel
        Me.btnSavedPath.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.btnSavedPath.Location = New System.Drawing.Point(432, 24)
        Me.btnSavedPath.Name = "btnSavedPath"
        Me.btnSavedPath.Size = New System.Drawing.Size(88, 21)
        Me.btnSavedPath.TabIndex = 1
        Me.btnSavedPath.Text = "Find File"
        '
        'txtSavedPath
        '
        Me.txtSavedPath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSavedPath.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtSavedPath.Location = New System.Drawing.Point(8, 24)
        Me.txtSavedPath.Name = "txtSavedPath"
        Me.txtSavedPath.ReadOnly = True
        Me.txtSavedPath.Size = New System.Drawing.Size(408, 20)
        Me.txtSavedPath.TabIndex = 0
        Me.txtSavedPath.Text = ""
        '
        'frmManagexRef
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(664, 302)
        Me.ControlBox = False
        Me.Controls.Add(Me.grpSavedPath)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.dgXref)
        Me.Controls.Add(Me.btnOK)
        Me.Name = "frmManagexRef"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Manage xRef"
        CType(Me.dgXref, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpSavedPath.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
