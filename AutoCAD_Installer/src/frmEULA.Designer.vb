<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEULA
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

    Friend WithEvents btnNext As LANLARELButton
    Friend WithEvents btnCancel As LANLARELButton
    Friend WithEvents chkAgree As System.Windows.Forms.CheckBox
    Friend WithEvents rtbEula As System.Windows.Forms.RichTextBox
    Friend WithEvents lblEula As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmEULA))
        Me.btnNext = New PelnoRa.LANLARELButton()
        Me.btnCancel = New PelnoRa.LANLARELButton()
        Me.chkAgree = New System.Windows.Forms.CheckBox()
        Me.rtbEula = New System.Windows.Forms.RichTextBox()
        Me.lblEula = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'btnNext
        '
        Me.btnNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNext.BackColor = System.Drawing.SystemColors.Control
        Me.btnNext.ColorMode = PelnoRa.LANLARELButton.ColorModeEnum.Blue
        Me.btnNext.Enabled = False
        Me.btnNext.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.btnNext.Location = New System.Drawing.Point(376, 448)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(112, 21)
        Me.btnNext.TabIndex = 8
        Me.btnNext.Text = "Next >"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.ColorMode = PelnoRa.LANLARELButton.ColorModeEnum.Grey
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.btnCancel.Location = New System.Drawing.Point(200, 448)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(112, 21)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "Cancel"
        '
        'chkAgree
        '
        Me.chkAgree.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkAgree.BackColor = System.Drawing.Color.Transparent
        Me.chkAgree.Location = New System.Drawing.Point(64, 448)
        Me.chkAgree.Name = "chkAgree"
        Me.chkAgree.Size = New System.Drawing.Size(72, 24)
        Me.chkAgree.TabIndex = 9
        Me.chkAgree.Text = "I Agree"
        '
        'rtbEula
        '
        Me.rtbEula.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtbEula.Location = New System.Drawing.Point(8, 80)
        Me.rtbEula.Name = "rtbEula"
        Me.rtbEula.Size = New System.Drawing.Size(514, 346)
        Me.rtbEula.TabIndex = 10
        Me.rtbEula.Text = ""
        '
        'lblEula
        '
        Me.lblEula.BackColor = System.Drawing.Color.Transparent
        Me.lblEula.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEula.Image = CType(resources.GetObject("lblEula.Image"), System.Drawing.Image)
        Me.lblEula.Location = New System.Drawing.Point(8, 8)
        Me.lblEula.Name = "lblEula"
        Me.lblEula.Size = New System.Drawing.Size(512, 64)
        Me.lblEula.TabIndex = 12
        Me.lblEula.Text = "   License Agreement"
        '
        'frmEULA
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(530, 488)
        Me.Controls.Add(Me.lblEula)
        Me.Controls.Add(Me.rtbEula)
        Me.Controls.Add(Me.chkAgree)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEULA"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Garvador Systems Client EULA"
        Me.ResumeLayout(False)

    End Sub

End Class
