Partial Class frmInstaller
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code"

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows Form Designer required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblAutoCAD As System.Windows.Forms.Label
    Friend WithEvents btnUninstall As PelnoRa.LANLARELButton
    Friend WithEvents btnAutoCAD As PelnoRa.LANLARELButton
    Friend WithEvents btnInstall As PelnoRa.LANLARELButton
    Friend WithEvents picLogo As System.Windows.Forms.PictureBox
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents mnuFile As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelp As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAbout As System.Windows.Forms.MenuItem
    Friend WithEvents lblInstallDir As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmInstaller))
        Me.lblAutoCAD = New System.Windows.Forms.Label()
        Me.btnUninstall = New PelnoRa.LANLARELButton()
        Me.btnAutoCAD = New PelnoRa.LANLARELButton()
        Me.btnInstall = New PelnoRa.LANLARELButton()
        Me.picLogo = New System.Windows.Forms.PictureBox()
        Me.MainMenu1 = New System.Windows.Forms.MainMenu()
        Me.mnuFile = New System.Windows.Forms.MenuItem()
        Me.mnuExit = New System.Windows.Forms.MenuItem()
        Me.mnuHelp = New System.Windows.Forms.MenuItem()
        Me.mnuAbout = New System.Windows.Forms.MenuItem()
        Me.lblInstallDir = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblAutoCAD
        '
        Me.lblAutoCAD.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAutoCAD.BackColor = System.Drawing.Color.Transparent
        Me.lblAutoCAD.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAutoCAD.Location = New System.Drawing.Point(16, 136)
        Me.lblAutoCAD.Name = "lblAutoCAD"
        Me.lblAutoCAD.Size = New System.Drawing.Size(416, 32)
        Me.lblAutoCAD.TabIndex = 2
        Me.lblAutoCAD.Text = "Select the AutoCAD Installation Directory :"
        Me.lblAutoCAD.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnUninstall
        '
        Me.btnUninstall.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnUninstall.BackColor = System.Drawing.SystemColors.Control
        Me.btnUninstall.ColorMode = PelnoRa.LANLARELButton.ColorModeEnum.Grey
        Me.btnUninstall.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.btnUninstall.Location = New System.Drawing.Point(48, 248)
        Me.btnUninstall.Name = "btnUninstall"
        Me.btnUninstall.Size = New System.Drawing.Size(112, 21)
        Me.btnUninstall.TabIndex = 4
        Me.btnUninstall.Text = "Uninstall"
        '
        'btnAutoCAD
        '
        Me.btnAutoCAD.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAutoCAD.BackColor = System.Drawing.SystemColors.Control
        Me.btnAutoCAD.ColorMode = PelnoRa.LANLARELButton.ColorModeEnum.Grey
        Me.btnAutoCAD.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.btnAutoCAD.Location = New System.Drawing.Point(408, 200)
        Me.btnAutoCAD.Name = "btnAutoCAD"
        Me.btnAutoCAD.Size = New System.Drawing.Size(24, 24)
        Me.btnAutoCAD.TabIndex = 5
        Me.btnAutoCAD.Text = "..."
        '
        'btnInstall
        '
        Me.btnInstall.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnInstall.BackColor = System.Drawing.SystemColors.Control
        Me.btnInstall.ColorMode = PelnoRa.LANLARELButton.ColorModeEnum.Blue
        Me.btnInstall.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.btnInstall.Location = New System.Drawing.Point(288, 248)
        Me.btnInstall.Name = "btnInstall"
        Me.btnInstall.Size = New System.Drawing.Size(112, 21)
        Me.btnInstall.TabIndex = 6
        Me.btnInstall.Text = "Install"
        '
        'picLogo
        '
        Me.picLogo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picLogo.Location = New System.Drawing.Point(16, 16)
        Me.picLogo.Name = "picLogo"
        Me.picLogo.Size = New System.Drawing.Size(424, 107)
        Me.picLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picLogo.TabIndex = 8
        Me.picLogo.TabStop = False
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFile, Me.mnuHelp})
        '
        'mnuFile
        '
        Me.mnuFile.Index = 0
        Me.mnuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuExit})
        Me.mnuFile.Text = "File"
        '
        'mnuExit
        '
        Me.mnuExit.Index = 0
        Me.mnuExit.Text = "Exit"
        '
        'mnuHelp
        '
        Me.mnuHelp.Index = 1
        Me.mnuHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAbout})
        Me.mnuHelp.Text = "Help"
        '
        'mnuAbout
        '
        Me.mnuAbout.Index = 0
        Me.mnuAbout.Text = "About"
        '
        'lblInstallDir
        '
        Me.lblInstallDir.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInstallDir.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInstallDir.Location = New System.Drawing.Point(16, 192)
        Me.lblInstallDir.Name = "lblInstallDir"
        Me.lblInstallDir.Size = New System.Drawing.Size(384, 32)
        Me.lblInstallDir.TabIndex = 9
        Me.lblInstallDir.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmInstaller
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(448, 281)
        Me.Controls.Add(Me.lblInstallDir)
        Me.Controls.Add(Me.picLogo)
        Me.Controls.Add(Me.btnInstall)
        Me.Controls.Add(Me.btnAutoCAD)
        Me.Controls.Add(Me.btnUninstall)
        Me.Controls.Add(Me.lblAutoCAD)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Menu = Me.MainMenu1
        Me.MinimumSize = New System.Drawing.Size(456, 272)
        Me.Name = "frmInstaller"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Garvador Systems TORVEDOR for AutoCAD Installer"
        Me.ResumeLayout(False)

    End Sub
    'InitializeComponent

#End Region

End Class
