<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelectByType
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents btnSelect As PelnoRa.LANLARELButton
    Friend WithEvents btnCancel As PelnoRa.LANLARELButton
    Friend WithEvents mnuView As System.Windows.Forms.MenuItem
    Friend WithEvents mnuViewDesigns As System.Windows.Forms.MenuItem
    Friend WithEvents mnuViewXrefs As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMain As System.Windows.Forms.MainMenu
    Friend WithEvents mnuViewAll As System.Windows.Forms.MenuItem
    Friend WithEvents cboProjects As System.Windows.Forms.ComboBox
    Friend WithEvents pnlSelect As System.Windows.Forms.Panel
    Friend WithEvents tvwFolders As DevExpress.XtraTreeList.TreeList
    Friend WithEvents tvwItems As DevExpress.XtraTreeList.TreeList
    Friend WithEvents splFoldersToItems As System.Windows.Forms.Splitter
    Friend WithEvents splItemsToSheets As System.Windows.Forms.Splitter
    Friend WithEvents tvwRootFiles As DevExpress.XtraTreeList.TreeList
    Friend WithEvents splRootFilesToSheets As System.Windows.Forms.Splitter
    Friend WithEvents tvwSheets As DevExpress.XtraTreeList.TreeList
    Friend WithEvents fraPreview As System.Windows.Forms.GroupBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.btnSelect = New PelnoRa.LANLARELButton()
        Me.btnCancel = New PelnoRa.LANLARELButton()
        Me.mnuMain = New System.Windows.Forms.MainMenu()
        Me.mnuView = New System.Windows.Forms.MenuItem()
        Me.mnuViewDesigns = New System.Windows.Forms.MenuItem()
        Me.mnuViewXrefs = New System.Windows.Forms.MenuItem()
        Me.mnuViewAll = New System.Windows.Forms.MenuItem()
        Me.cboProjects = New System.Windows.Forms.ComboBox()
        Me.pnlSelect = New System.Windows.Forms.Panel()
        Me.tvwSheets = New DevExpress.XtraTreeList.TreeList()
        Me.splRootFilesToSheets = New System.Windows.Forms.Splitter()
        Me.tvwRootFiles = New DevExpress.XtraTreeList.TreeList()
        Me.splItemsToSheets = New System.Windows.Forms.Splitter()
        Me.tvwItems = New DevExpress.XtraTreeList.TreeList()
        Me.splFoldersToItems = New System.Windows.Forms.Splitter()
        Me.tvwFolders = New DevExpress.XtraTreeList.TreeList()
        Me.fraPreview = New System.Windows.Forms.GroupBox()
        Me.pnlSelect.SuspendLayout()
        CType(Me.tvwSheets, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tvwRootFiles, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tvwItems, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tvwFolders, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lblTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblTitle.Font = New System.Drawing.Font("Times New Roman", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(8, 8)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(560, 40)
        Me.lblTitle.TabIndex = 52
        Me.lblTitle.Text = "Select File or Sheet"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnSelect
        '
        Me.btnSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelect.BackColor = System.Drawing.SystemColors.Control
        Me.btnSelect.ColorMode = PelnoRa.LANLARELButton.ColorModeEnum.LANLARELDialogs
        Me.btnSelect.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.btnSelect.Location = New System.Drawing.Point(480, 402)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Size = New System.Drawing.Size(96, 21)
        Me.btnSelect.TabIndex = 57
        Me.btnSelect.Text = "Select"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.ColorMode = PelnoRa.LANLARELButton.ColorModeEnum.Cancel
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.btnCancel.Location = New System.Drawing.Point(592, 402)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 21)
        Me.btnCancel.TabIndex = 58
        Me.btnCancel.Text = "Cancel"
        '
        'mnuMain
        '
        Me.mnuMain.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuView})
        '
        'mnuView
        '
        Me.mnuView.Index = 0
        Me.mnuView.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuViewDesigns, Me.mnuViewXrefs, Me.mnuViewAll})
        Me.mnuView.Text = "View"
        '
        'mnuViewDesigns
        '
        Me.mnuViewDesigns.Checked = True
        Me.mnuViewDesigns.Index = 0
        Me.mnuViewDesigns.RadioCheck = True
        Me.mnuViewDesigns.Text = "AutoCAD Documents"
        '
        'mnuViewXrefs
        '
        Me.mnuViewXrefs.Index = 1
        Me.mnuViewXrefs.RadioCheck = True
        Me.mnuViewXrefs.Text = "AutoCAD xRefs"
        '
        'mnuViewAll
        '
        Me.mnuViewAll.Index = 2
        Me.mnuViewAll.RadioCheck = True
        Me.mnuViewAll.Text = "All"
        '
        'cboProjects
        '
        Me.cboProjects.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboProjects.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProjects.Location = New System.Drawing.Point(8, 48)
        Me.cboProjects.Name = "cboProjects"
        Me.cboProjects.Size = New System.Drawing.Size(560, 21)
        Me.cboProjects.TabIndex = 60
        '
        'pnlSelect
        '
        Me.pnlSelect.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlSelect.Controls.Add(Me.tvwSheets)
        Me.pnlSelect.Controls.Add(Me.splRootFilesToSheets)
        Me.pnlSelect.Controls.Add(Me.tvwRootFiles)
        Me.pnlSelect.Controls.Add(Me.splItemsToSheets)
        Me.pnlSelect.Controls.Add(Me.tvwItems)
        Me.pnlSelect.Controls.Add(Me.splFoldersToItems)
        Me.pnlSelect.Controls.Add(Me.tvwFolders)
        Me.pnlSelect.Location = New System.Drawing.Point(8, 80)
        Me.pnlSelect.Name = "pnlSelect"
        Me.pnlSelect.Size = New System.Drawing.Size(688, 308)
        Me.pnlSelect.TabIndex = 61
        '
        'tvwSheets
        '
        Me.tvwSheets.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvwSheets.Location = New System.Drawing.Point(435, 139)
        Me.tvwSheets.Name = "tvwSheets"
        Me.tvwSheets.Size = New System.Drawing.Size(253, 169)
        Me.tvwSheets.TabIndex = 8
        Me.tvwSheets.Text = "TreeList1"
        '
        'splRootFilesToSheets
        '
        Me.splRootFilesToSheets.Location = New System.Drawing.Point(432, 139)
        Me.splRootFilesToSheets.Name = "splRootFilesToSheets"
        Me.splRootFilesToSheets.Size = New System.Drawing.Size(3, 169)
        Me.splRootFilesToSheets.TabIndex = 7
        Me.splRootFilesToSheets.TabStop = False
        '
        'tvwRootFiles
        '
        Me.tvwRootFiles.Dock = System.Windows.Forms.DockStyle.Left
        Me.tvwRootFiles.Location = New System.Drawing.Point(243, 139)
        Me.tvwRootFiles.Name = "tvwRootFiles"
        Me.tvwRootFiles.Size = New System.Drawing.Size(189, 169)
        Me.tvwRootFiles.TabIndex = 6
        Me.tvwRootFiles.Text = "TreeList1"
        '
        'splItemsToSheets
        '
        Me.splItemsToSheets.Dock = System.Windows.Forms.DockStyle.Top
        Me.splItemsToSheets.Location = New System.Drawing.Point(243, 136)
        Me.splItemsToSheets.Name = "splItemsToSheets"
        Me.splItemsToSheets.Size = New System.Drawing.Size(445, 3)
        Me.splItemsToSheets.TabIndex = 4
        Me.splItemsToSheets.TabStop = False
        '
        'tvwItems
        '
        Me.tvwItems.Dock = System.Windows.Forms.DockStyle.Top
        Me.tvwItems.Location = New System.Drawing.Point(243, 0)
        Me.tvwItems.Name = "tvwItems"
        Me.tvwItems.Size = New System.Drawing.Size(445, 136)
        Me.tvwItems.TabIndex = 3
        '
        'splFoldersToItems
        '
        Me.splFoldersToItems.Location = New System.Drawing.Point(240, 0)
        Me.splFoldersToItems.Name = "splFoldersToItems"
        Me.splFoldersToItems.Size = New System.Drawing.Size(3, 308)
        Me.splFoldersToItems.TabIndex = 2
        Me.splFoldersToItems.TabStop = False
        '
        'tvwFolders
        '
        Me.tvwFolders.Dock = System.Windows.Forms.DockStyle.Left
        Me.tvwFolders.Location = New System.Drawing.Point(0, 0)
        Me.tvwFolders.Name = "tvwFolders"
        Me.tvwFolders.Size = New System.Drawing.Size(240, 308)
        Me.tvwFolders.TabIndex = 0
        '
        'fraPreview
        '
        Me.fraPreview.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fraPreview.BackColor = System.Drawing.Color.Transparent
        Me.fraPreview.Location = New System.Drawing.Point(576, 0)
        Me.fraPreview.Name = "fraPreview"
        Me.fraPreview.Size = New System.Drawing.Size(116, 80)
        Me.fraPreview.TabIndex = 62
        Me.fraPreview.TabStop = False
        '
        'frmSelectByType
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(704, 433)
        Me.ControlBox = False
        Me.Controls.Add(Me.fraPreview)
        Me.Controls.Add(Me.pnlSelect)
        Me.Controls.Add(Me.cboProjects)
        Me.Controls.Add(Me.btnSelect)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.lblTitle)
        Me.Menu = Me.mnuMain
        Me.Name = "frmSelectByType"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Select File or Sheet"
        Me.pnlSelect.ResumeLayout(False)
        CType(Me.tvwSheets, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tvwRootFiles, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tvwItems, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tvwFolders, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
