Partial Class frmManageDesign
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tabManageDesign = New PelnoRa.LANLARELTabControl
        Me.tabDesign = New System.Windows.Forms.TabPage
        Me.grpLANLAREL = New System.Windows.Forms.GroupBox
        Me.txtDesignRevision = New System.Windows.Forms.TextBox
        Me.lblDesignRevision = New System.Windows.Forms.Label
        Me.txtDesignVersion = New System.Windows.Forms.TextBox
        Me.lblDesignVersion = New System.Windows.Forms.Label
        Me.txtDesignNumber = New System.Windows.Forms.TextBox
        Me.lblDesignNumber = New System.Windows.Forms.Label
        Me.txtDesignName = New System.Windows.Forms.TextBox
        Me.lblDesignName = New System.Windows.Forms.Label
        Me.btnHistory = New PelnoRa.LANLARELButton
        Me.lblHistory = New System.Windows.Forms.Label
        Me.txtDesignComments = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.grpRevision = New System.Windows.Forms.GroupBox
        Me.btnRevisionApprovedDate = New PelnoRa.LANLARELButton
        Me.btnRevisedDate = New PelnoRa.LANLARELButton
        Me.txtPrimaryContact = New System.Windows.Forms.TextBox
        Me.lblPrimaryContact = New System.Windows.Forms.Label
        Me.txtRevisionApprovedDate = New System.Windows.Forms.TextBox
        Me.lblRevisionApprovedDate = New System.Windows.Forms.Label
        Me.txtRevisionApprovedBy = New System.Windows.Forms.TextBox
        Me.lblRevisionApprovedBy = New System.Windows.Forms.Label
        Me.txtRevisedDate = New System.Windows.Forms.TextBox
        Me.lblRevisedDate = New System.Windows.Forms.Label
        Me.txtRevisedBy = New System.Windows.Forms.TextBox
        Me.lblRevisedBy = New System.Windows.Forms.Label
        Me.mcDate = New System.Windows.Forms.MonthCalendar
        Me.tabApplication = New System.Windows.Forms.TabPage
        Me.lblDesignApplicationNote1 = New System.Windows.Forms.Label
        Me.lblDesignApplicationNote2 = New System.Windows.Forms.Label
        Me.txtDesignApplicationComments = New System.Windows.Forms.TextBox
        Me.lblDesignApplicationComments = New System.Windows.Forms.Label
        Me.txtDesignApplicationVersion = New System.Windows.Forms.TextBox
        Me.lblDesignApplicationVersion = New System.Windows.Forms.Label
        Me.txtDesignApplication = New System.Windows.Forms.TextBox
        Me.lblDesignApplication = New System.Windows.Forms.Label
        Me.tabLocationDefaults = New System.Windows.Forms.TabPage
        Me.lblLocationDefaults = New System.Windows.Forms.Label
        Me.grpSheetArea = New System.Windows.Forms.GroupBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtTopRightY = New System.Windows.Forms.TextBox
        Me.txtTopRightX = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtBottomLeftY = New System.Windows.Forms.TextBox
        Me.txtBottomLeftX = New System.Windows.Forms.TextBox
        Me.lblTopRight = New System.Windows.Forms.Label
        Me.lblBottomLeft = New System.Windows.Forms.Label
        Me.btnWindow = New PelnoRa.LANLARELButton
        Me.rdoPageSetup = New System.Windows.Forms.RadioButton
        Me.rdoWindow = New System.Windows.Forms.RadioButton
        Me.rdoExtents = New System.Windows.Forms.RadioButton
        Me.rdoLayoutLimits = New System.Windows.Forms.RadioButton
        Me.tabPlotDefaults = New System.Windows.Forms.TabPage
        Me.lblPlotDefaultsTitle = New System.Windows.Forms.Label
        Me.grpViewableColor = New System.Windows.Forms.GroupBox
        Me.chkViewableDefaultColor = New System.Windows.Forms.CheckBox
        Me.cboViewablePlotStyleTableColor = New System.Windows.Forms.ComboBox
        Me.lblViewablePlotStyleTableColor = New System.Windows.Forms.Label
        Me.chkViewableUsePageSetupColor = New System.Windows.Forms.CheckBox
        Me.cboViewablePlotterColor = New System.Windows.Forms.ComboBox
        Me.lblViewablePlotterColor = New System.Windows.Forms.Label
        Me.grpPrintableColor = New System.Windows.Forms.GroupBox
        Me.chkPrintableDefaultColor = New System.Windows.Forms.CheckBox
        Me.cboPrintablePlotStyleTableColor = New System.Windows.Forms.ComboBox
        Me.lblPrintablePlotStyleTableColor = New System.Windows.Forms.Label
        Me.chkPrintableUsePageSetupColor = New System.Windows.Forms.CheckBox
        Me.cboPrintablePlotterColor = New System.Windows.Forms.ComboBox
        Me.lblPrintablePlotterColor = New System.Windows.Forms.Label
        Me.grpViewable = New System.Windows.Forms.GroupBox
        Me.chkViewableDefault = New System.Windows.Forms.CheckBox
        Me.cboViewablePlotStyleTable = New System.Windows.Forms.ComboBox
        Me.lblViewablePlotStyleTable = New System.Windows.Forms.Label
        Me.chkViewableUsePageSetup = New System.Windows.Forms.CheckBox
        Me.cboViewablePlotter = New System.Windows.Forms.ComboBox
        Me.lblViewablePlotter = New System.Windows.Forms.Label
        Me.grpPrintable = New System.Windows.Forms.GroupBox
        Me.chkPrintableDefault = New System.Windows.Forms.CheckBox
        Me.cboPrintablePlotStyleTable = New System.Windows.Forms.ComboBox
        Me.lblPrintablePlotStyleTable = New System.Windows.Forms.Label
        Me.chkPrintableUsePageSetup = New System.Windows.Forms.CheckBox
        Me.cboPrintablePlotter = New System.Windows.Forms.ComboBox
        Me.lblPrintablePlotter = New System.Windows.Forms.Label
        Me.tabXrefDefaults = New System.Windows.Forms.TabPage
        Me.grpOLE = New System.Windows.Forms.GroupBox
        Me.rdoOLENone = New System.Windows.Forms.RadioButton
        Me.btnOLE = New PelnoRa.LANLARELButton
        Me.txtOLE = New System.Windows.Forms.TextBox
        Me.rdoOLEProject = New System.Windows.Forms.RadioButton
        Me.rdoOLELocal = New System.Windows.Forms.RadioButton
        Me.grpDWG = New System.Windows.Forms.GroupBox
        Me.rdoDWGNone = New System.Windows.Forms.RadioButton
        Me.btnDWG = New PelnoRa.LANLARELButton
        Me.txtDWG = New System.Windows.Forms.TextBox
        Me.rdoDWGProject = New System.Windows.Forms.RadioButton
        Me.rdoDWGLocal = New System.Windows.Forms.RadioButton
        Me.grpPlotStyle = New System.Windows.Forms.GroupBox
        Me.rdoPlotStyleNone = New System.Windows.Forms.RadioButton
        Me.btnPlotStyle = New PelnoRa.LANLARELButton
        Me.txtPlotStyle = New System.Windows.Forms.TextBox
        Me.rdoPlotStyleProject = New System.Windows.Forms.RadioButton
        Me.rdoPlotStyleLocal = New System.Windows.Forms.RadioButton
        Me.lblXref = New System.Windows.Forms.Label
        Me.grpFont = New System.Windows.Forms.GroupBox
        Me.rdoFontNone = New System.Windows.Forms.RadioButton
        Me.btnFont = New PelnoRa.LANLARELButton
        Me.txtFont = New System.Windows.Forms.TextBox
        Me.rdoFontProject = New System.Windows.Forms.RadioButton
        Me.rdoFontLocal = New System.Windows.Forms.RadioButton
        Me.tabBlocks = New System.Windows.Forms.TabPage
        Me.btnRemove = New PelnoRa.LANLARELButton
        Me.btnAdd = New PelnoRa.LANLARELButton
        Me.lstBlocks = New System.Windows.Forms.ListBox
        Me.txtBlocks = New System.Windows.Forms.TextBox
        Me.lblBlocks = New System.Windows.Forms.Label
        Me.btnOK = New PelnoRa.LANLARELButton
        Me.btnCancel = New PelnoRa.LANLARELButton
        Me.btnImportDefaults = New PelnoRa.LANLARELButton
        Me.tabManageDesign.SuspendLayout()
        Me.tabDesign.SuspendLayout()
        Me.grpLANLAREL.SuspendLayout()
        Me.grpRevision.SuspendLayout()
        Me.tabApplication.SuspendLayout()
        Me.tabLocationDefaults.SuspendLayout()
        Me.grpSheetArea.SuspendLayout()
        Me.tabPlotDefaults.SuspendLayout()
        Me.grpViewableColor.SuspendLayout()
        Me.grpPrintableColor.SuspendLayout()
        Me.grpViewable.SuspendLayout()
        Me.grpPrintable.SuspendLayout()
        Me.tabXrefDefaults.SuspendLayout()
        Me.grpOLE.SuspendLayout()
        Me.grpDWG.SuspendLayout()
        Me.grpPlotStyle.SuspendLayout()
        Me.grpFont.SuspendLayout()
        Me.tabBlocks.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabManageDesign
        '
        Me.tabManageDesign.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.tabManageDesign.Controls.Add(Me.tabDesign)
        Me.tabManageDesign.Controls.Add(Me.tabApplication)
        Me.tabManageDesign.Controls.Add(Me.tabLocationDefaults)
        Me.tabManageDesign.Controls.Add(Me.tabPlotDefaults)
        Me.tabManageDesign.Controls.Add(Me.tabXrefDefaults)
        Me.tabManageDesign.Controls.Add(Me.tabBlocks)
        Me.tabManageDesign.LANLARELBackColor = System.Drawing.SystemColors.Control
        Me.tabManageDesign.DrawMode = System.Windows.Forms.TabDrawMode.OwnerDrawFixed
        Me.tabManageDesign.Location = New System.Drawing.Point(8, 8)
        Me.tabManageDesign.Name = "tabManageDesign"
        Me.tabManageDesign.SelectedIndex = 0
        Me.tabManageDesign.Size = New System.Drawing.Size(468, 448)
        Me.tabManageDesign.TabIndex = 0
        Me.tabManageDesign.TabStop = False
        '
        'tabDesign
        '
        Me.tabDesign.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tabDesign.Controls.Add(Me.grpLANLAREL)
        Me.tabDesign.Controls.Add(Me.btnHistory)
        Me.tabDesign.Controls.Add(Me.lblHistory)
        Me.tabDesign.Controls.Add(Me.txtDesignComments)
        Me.tabDesign.Controls.Add(Me.Label3)
        Me.tabDesign.Controls.Add(Me.grpRevision)
        Me.tabDesign.Controls.Add(Me.mcDate)
        Me.tabDesign.Location = New System.Drawing.Point(4, 22)
        Me.tabDesign.Name = "tabDesign"
        Me.tabDesign.Size = New System.Drawing.Size(460, 422)
        Me.tabDesign.TabIndex = 0
        Me.tabDesign.Text = " Document "
        '
        'grpLANLAREL
        '
        Me.grpLANLAREL.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grpLANLAREL.Controls.Add(Me.txtDesignRevision)
        Me.grpLANLAREL.Controls.Add(Me.lblDesignRevision)
        Me.grpLANLAREL.Controls.Add(Me.txtDesignVersion)
        Me.grpLANLAREL.Controls.Add(Me.lblDesignVersion)
        Me.grpLANLAREL.Controls.Add(Me.txtDesignNumber)
        Me.grpLANLAREL.Controls.Add(Me.lblDesignNumber)
        Me.grpLANLAREL.Controls.Add(Me.txtDesignName)
        Me.grpLANLAREL.Controls.Add(Me.lblDesignName)
        Me.grpLANLAREL.Location = New System.Drawing.Point(8, 8)
        Me.grpLANLAREL.Name = "grpLANLAREL"
        Me.grpLANLAREL.Size = New System.Drawing.Size(440, 120)
        Me.grpLANLAREL.TabIndex = 0
        Me.grpLANLAREL.TabStop = False
        Me.grpLANLAREL.Text = "LANLAREL Information"
        '
        'txtDesignRevision
        '
        Me.txtDesignRevision.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtDesignRevision.Location = New System.Drawing.Point(112, 88)
        Me.txtDesignRevision.Name = "txtDesignRevision"
        Me.txtDesignRevision.Size = New System.Drawing.Size(312, 20)
        Me.txtDesignRevision.TabIndex = 10
        '
        'lblDesignRevision
        '
        Me.lblDesignRevision.AutoSize = True
        Me.lblDesignRevision.Location = New System.Drawing.Point(8, 93)
        Me.lblDesignRevision.Name = "lblDesignRevision"
        Me.lblDesignRevision.Size = New System.Drawing.Size(54, 13)
        Me.lblDesignRevision.TabIndex = 12
        Me.lblDesignRevision.Text = "Revision :"
        '
        'txtDesignVersion
        '
        Me.txtDesignVersion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtDesignVersion.Location = New System.Drawing.Point(112, 64)
        Me.txtDesignVersion.Name = "txtDesignVersion"
        Me.txtDesignVersion.Size = New System.Drawing.Size(312, 20)
        Me.txtDesignVersion.TabIndex = 9
        '
        'lblDesignVersion
        '
        Me.lblDesignVersion.AutoSize = True
        Me.lblDesignVersion.Location = New System.Drawing.Point(8, 69)
        Me.lblDesignVersion.Name = "lblDesignVersion"
        Me.lblDesignVersion.Size = New System.Drawing.Size(48, 13)
        Me.lblDesignVersion.TabIndex = 11
        Me.lblDesignVersion.Text = "Version :"
        '
        'txtDesignNumber
        '
        Me.txtDesignNumber.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtDesignNumber.Location = New System.Drawing.Point(112, 40)
        Me.txtDesignNumber.Name = "txtDesignNumber"
        Me.txtDesignNumber.Size = New System.Drawing.Size(312, 20)
        Me.txtDesignNumber.TabIndex = 1
        '
        'lblDesignNumber
        '
        Me.lblDesignNumber.AutoSize = True
        Me.lblDesignNumber.Location = New System.Drawing.Point(8, 45)
        Me.lblDesignNumber.Name = "lblDesignNumber"
        Me.lblDesignNumber.Size = New System.Drawing.Size(102, 13)
        Me.lblDesignNumber.TabIndex = 8
        Me.lblDesignNumber.Text = "Document Number :"
        '
        'txtDesignName
        '
        Me.txtDesignName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtDesignName.Location = New System.Drawing.Point(112, 16)
        Me.txtDesignName.Name = "txtDesignName"
        Me.txtDesignName.Size = New System.Drawing.Size(312, 20)
        Me.txtDesignName.TabIndex = 0
        '
        'lblDesignName
        '
        Me.lblDesignName.AutoSize = True
        Me.lblDesignName.Location = New System.Drawing.Point(8, 21)
        Me.lblDesignName.Name = "lblDesignName"
        Me.lblDesignName.Size = New System.Drawing.Size(93, 13)
        Me.lblDesignName.TabIndex = 6
        Me.lblDesignName.Text = "Document Name :"
        '
        'btnHistory
        '
        Me.btnHistory.BackColor = System.Drawing.SystemColors.Control
        Me.btnHistory.ColorMode = PelnoRa.LANLARELButton.ColorModeEnum.Lighter
        Me.btnHistory.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.btnHistory.Location = New System.Drawing.Point(144, 312)
        Me.btnHistory.Name = "btnHistory"
        Me.btnHistory.Size = New System.Drawing.Size(32, 21)
        Me.btnHistory.TabIndex = 2
        Me.btnHistory.Text = "..."
        Me.btnHistory.UseVisualStyleBackColor = False
        Me.btnHistory.Visible = False
        '
        'lblHistory
        '
        Me.lblHistory.AutoSize = True
        Me.lblHistory.Location = New System.Drawing.Point(16, 317)
        Me.lblHistory.Name = "lblHistory"
        Me.lblHistory.Size = New System.Drawing.Size(127, 13)
        Me.lblHistory.TabIndex = 23
        Me.lblHistory.Text = "Show Document History :"
        Me.lblHistory.Visible = False
        '
        'txtDesignComments
        '
        Me.txtDesignComments.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtDesignComments.Location = New System.Drawing.Point(136, 344)
        Me.txtDesignComments.Multiline = True
        Me.txtDesignComments.Name = "txtDesignComments"
        Me.txtDesignComments.Size = New System.Drawing.Size(312, 64)
        Me.txtDesignComments.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(16, 349)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(114, 13)
        Me.Label3.TabIndex = 21
        Me.Label3.Text = "Document Comments :"
        '
        'grpRevision
        '
        Me.grpRevision.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grpRevision.Controls.Add(Me.btnRevisionApprovedDate)
        Me.grpRevision.Controls.Add(Me.btnRevisedDate)
        Me.grpRevision.Controls.Add(Me.txtPrimaryContact)
        Me.grpRevision.Controls.Add(Me.lblPrimaryContact)
        Me.grpRevision.Controls.Add(Me.txtRevisionApprovedDate)
        Me.grpRevision.Controls.Add(Me.lblRevisionApprovedDate)
        Me.grpRevision.Controls.Add(Me.txtRevisionApprovedBy)
        Me.grpRevision.Controls.Add(Me.lblRevisionApprovedBy)
        Me.grpRevision.Controls.Add(Me.txtRevisedDate)
        Me.grpRevision.Controls.Add(Me.lblRevisedDate)
        Me.grpRevision.Controls.Add(Me.txtRevisedBy)
        Me.grpRevision.Controls.Add(Me.lblRevisedBy)
        Me.grpRevision.Location = New System.Drawing.Point(8, 136)
        Me.grpRevision.Name = "grpRevision"
        Me.grpRevision.Size = New System.Drawing.Size(440, 168)
        Me.grpRevision.TabIndex = 1
        Me.grpRevision.TabStop = False
        Me.grpRevision.Text = "Current Revision"
        '
        'btnRevisionApprovedDate
        '
        Me.btnRevisionApprovedDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRevisionApprovedDate.BackColor = System.Drawing.SystemColors.Control
        Me.btnRevisionApprovedDate.ColorMode = PelnoRa.LANLARELButton.ColorModeEnum.Lighter
        Me.btnRevisionApprovedDate.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.btnRevisionApprovedDate.Location = New System.Drawing.Point(280, 104)
        Me.btnRevisionApprovedDate.Name = "btnRevisionApprovedDate"
        Me.btnRevisionApprovedDate.Size = New System.Drawing.Size(32, 21)
        Me.btnRevisionApprovedDate.TabIndex = 28
        Me.btnRevisionApprovedDate.TabStop = False
        Me.btnRevisionApprovedDate.Text = "..."
        Me.btnRevisionApprovedDate.UseVisualStyleBackColor = False
        '
        'btnRevisedDate
        '
        Me.btnRevisedDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRevisedDate.BackColor = System.Drawing.SystemColors.Control
        Me.btnRevisedDate.ColorMode = PelnoRa.LANLARELButton.ColorModeEnum.Lighter
        Me.btnRevisedDate.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.btnRevisedDate.Location = New System.Drawing.Point(280, 48)
        Me.btnRevisedDate.Name = "btnRevisedDate"
        Me.btnRevisedDate.Size = New System.Drawing.Size(32, 21)
        Me.btnRevisedDate.TabIndex = 27
        Me.btnRevisedDate.TabStop = False
        Me.btnRevisedDate.Text = "..."
        Me.btnRevisedDate.UseVisualStyleBackColor = False
        '
        'txtPrimaryContact
        '
        Me.txtPrimaryContact.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtPrimaryContact.Location = New System.Drawing.Point(112, 136)
        Me.txtPrimaryContact.Name = "txtPrimaryContact"
        Me.txtPrimaryContact.Size = New System.Drawing.Size(312, 20)
        Me.txtPrimaryContact.TabIndex = 4
        '
        'lblPrimaryContact
        '
        Me.lblPrimaryContact.AutoSize = True
        Me.lblPrimaryContact.Location = New System.Drawing.Point(8, 141)
        Me.lblPrimaryContact.Name = "lblPrimaryContact"
        Me.lblPrimaryContact.Size = New System.Drawing.Size(87, 13)
        Me.lblPrimaryContact.TabIndex = 26
        Me.lblPrimaryContact.Text = "Primary Contact :"
        '
        'txtRevisionApprovedDate
        '
        Me.txtRevisionApprovedDate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtRevisionApprovedDate.Location = New System.Drawing.Point(112, 104)
        Me.txtRevisionApprovedDate.Name = "txtRevisionApprovedDate"
        Me.txtRevisionApprovedDate.Size = New System.Drawing.Size(152, 20)
        Me.txtRevisionApprovedDate.TabIndex = 3
        '
        'lblRevisionApprovedDate
        '
        Me.lblRevisionApprovedDate.AutoSize = True
        Me.lblRevisionApprovedDate.Location = New System.Drawing.Point(8, 109)
        Me.lblRevisionApprovedDate.Name = "lblRevisionApprovedDate"
        Me.lblRevisionApprovedDate.Size = New System.Drawing.Size(85, 13)
        Me.lblRevisionApprovedDate.TabIndex = 24
        Me.lblRevisionApprovedDate.Text = "Approved Date :"
        '
        'txtRevisionApprovedBy
        '
        Me.txtRevisionApprovedBy.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtRevisionApprovedBy.Location = New System.Drawing.Point(112, 80)
        Me.txtRevisionApprovedBy.Name = "txtRevisionApprovedBy"
        Me.txtRevisionApprovedBy.Size = New System.Drawing.Size(312, 20)
        Me.txtRevisionApprovedBy.TabIndex = 2
        '
        'lblRevisionApprovedBy
        '
        Me.lblRevisionApprovedBy.AutoSize = True
        Me.lblRevisionApprovedBy.Location = New System.Drawing.Point(8, 85)
        Me.lblRevisionApprovedBy.Name = "lblRevisionApprovedBy"
        Me.lblRevisionApprovedBy.Size = New System.Drawing.Size(74, 13)
        Me.lblRevisionApprovedBy.TabIndex = 22
        Me.lblRevisionApprovedBy.Text = "Approved By :"
        '
        'txtRevisedDate
        '
        Me.txtRevisedDate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtRevisedDate.Location = New System.Drawing.Point(112, 48)
        Me.txtRevisedDate.Name = "txtRevisedDate"
        Me.txtRevisedDate.Size = New System.Drawing.Size(152, 20)
        Me.txtRevisedDate.TabIndex = 1
        '
        'lblRevisedDate
        '
        Me.lblRevisedDate.AutoSize = True
        Me.lblRevisedDate.Location = New System.Drawing.Point(8, 53)
        Me.lblRevisedDate.Name = "lblRevisedDate"
        Me.lblRevisedDate.Size = New System.Drawing.Size(78, 13)
        Me.lblRevisedDate.TabIndex = 20
        Me.lblRevisedDate.Text = "Revised Date :"
        '
        'txtRevisedBy
        '
        Me.txtRevisedBy.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtRevisedBy.Location = New System.Drawing.Point(112, 24)
        Me.txtRevisedBy.Name = "txtRevisedBy"
        Me.txtRevisedBy.Size = New System.Drawing.Size(312, 20)
        Me.txtRevisedBy.TabIndex = 0
        '
        'lblRevisedBy
        '
        Me.lblRevisedBy.AutoSize = True
        Me.lblRevisedBy.Location = New System.Drawing.Point(8, 29)
        Me.lblRevisedBy.Name = "lblRevisedBy"
        Me.lblRevisedBy.Size = New System.Drawing.Size(67, 13)
        Me.lblRevisedBy.TabIndex = 18
        Me.lblRevisedBy.Text = "Revised By :"
        '
        'mcDate
        '
        Me.mcDate.Location = New System.Drawing.Point(120, 160)
        Me.mcDate.MaxSelectionCount = 1
        Me.mcDate.Name = "mcDate"
        Me.mcDate.TabIndex = 24
        Me.mcDate.Visible = False
        '
        'tabApplication
        '
        Me.tabApplication.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tabApplication.Controls.Add(Me.lblDesignApplicationNote1)
        Me.tabApplication.Controls.Add(Me.lblDesignApplicationNote2)
        Me.tabApplication.Controls.Add(Me.txtDesignApplicationComments)
        Me.tabApplication.Controls.Add(Me.lblDesignApplicationComments)
        Me.tabApplication.Controls.Add(Me.txtDesignApplicationVersion)
        Me.tabApplication.Controls.Add(Me.lblDesignApplicationVersion)
        Me.tabApplication.Controls.Add(Me.txtDesignApplication)
        Me.tabApplication.Controls.Add(Me.lblDesignApplication)
        Me.tabApplication.Location = New System.Drawing.Point(4, 22)
        Me.tabApplication.Name = "tabApplication"
        Me.tabApplication.Size = New System.Drawing.Size(460, 422)
        Me.tabApplication.TabIndex = 4
        Me.tabApplication.Text = " Application "
        '
        'lblDesignApplicationNote1
        '
        Me.lblDesignApplicationNote1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblDesignApplicationNote1.Location = New System.Drawing.Point(8, 380)
        Me.lblDesignApplicationNote1.Name = "lblDesignApplicationNote1"
        Me.lblDesignApplicationNote1.Size = New System.Drawing.Size(40, 23)
        Me.lblDesignApplicationNote1.TabIndex = 19
        Me.lblDesignApplicationNote1.Text = "Note :"
        '
        'lblDesignApplicationNote2
        '
        Me.lblDesignApplicationNote2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblDesignApplicationNote2.Location = New System.Drawing.Point(64, 380)
        Me.lblDesignApplicationNote2.Name = "lblDesignApplicationNote2"
        Me.lblDesignApplicationNote2.Size = New System.Drawing.Size(304, 24)
        Me.lblDesignApplicationNote2.TabIndex = 18
        Me.lblDesignApplicationNote2.Text = "Comments could include special plug-ins required, upgrade history, etc"
        '
        'txtDesignApplicationComments
        '
        Me.txtDesignApplicationComments.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtDesignApplicationComments.Location = New System.Drawing.Point(88, 120)
        Me.txtDesignApplicationComments.Multiline = True
        Me.txtDesignApplicationComments.Name = "txtDesignApplicationComments"
        Me.txtDesignApplicationComments.Size = New System.Drawing.Size(360, 244)
        Me.txtDesignApplicationComments.TabIndex = 17
        '
        'lblDesignApplicationComments
        '
        Me.lblDesignApplicationComments.AutoSize = True
        Me.lblDesignApplicationComments.Location = New System.Drawing.Point(8, 127)
        Me.lblDesignApplicationComments.Name = "lblDesignApplicationComments"
        Me.lblDesignApplicationComments.Size = New System.Drawing.Size(62, 13)
        Me.lblDesignApplicationComments.TabIndex = 16
        Me.lblDesignApplicationComments.Text = "Comments :"
        '
        'txtDesignApplicationVersion
        '
        Me.txtDesignApplicationVersion.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtDesignApplicationVersion.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtDesignApplicationVersion.Location = New System.Drawing.Point(120, 72)
        Me.txtDesignApplicationVersion.Multiline = True
        Me.txtDesignApplicationVersion.Name = "txtDesignApplicationVersion"
        Me.txtDesignApplicationVersion.ReadOnly = True
        Me.txtDesignApplicationVersion.Size = New System.Drawing.Size(328, 20)
        Me.txtDesignApplicationVersion.TabIndex = 15
        Me.txtDesignApplicationVersion.TabStop = False
        '
        'lblDesignApplicationVersion
        '
        Me.lblDesignApplicationVersion.AutoSize = True
        Me.lblDesignApplicationVersion.Location = New System.Drawing.Point(8, 77)
        Me.lblDesignApplicationVersion.Name = "lblDesignApplicationVersion"
        Me.lblDesignApplicationVersion.Size = New System.Drawing.Size(103, 13)
        Me.lblDesignApplicationVersion.TabIndex = 14
        Me.lblDesignApplicationVersion.Text = "Application Version :"
        '
        'txtDesignApplication
        '
        Me.txtDesignApplication.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtDesignApplication.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtDesignApplication.Location = New System.Drawing.Point(120, 32)
        Me.txtDesignApplication.Name = "txtDesignApplication"
        Me.txtDesignApplication.ReadOnly = True
        Me.txtDesignApplication.Size = New System.Drawing.Size(328, 20)
        Me.txtDesignApplication.TabIndex = 13
        Me.txtDesignApplication.TabStop = False
        '
        'lblDesignApplication
        '
        Me.lblDesignApplication.AutoSize = True
        Me.lblDesignApplication.Location = New System.Drawing.Point(8, 37)
        Me.lblDesignApplication.Name = "lblDesignApplication"
        Me.lblDesignApplication.Size = New System.Drawing.Size(101, 13)
        Me.lblDesignApplication.TabIndex = 12
        Me.lblDesignApplication.Text = "Design Application :"
        '
        'tabLocationDefaults
        '
        Me.tabLocationDefaults.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tabLocationDefaults.Controls.Add(Me.lblLocationDefaults)
        Me.tabLocationDefaults.Controls.Add(Me.grpSheetArea)
        Me.tabLocationDefaults.Location = New System.Drawing.Point(4, 22)
        Me.tabLocationDefaults.Name = "tabLocationDefaults"
        Me.tabLocationDefaults.Size = New System.Drawing.Size(460, 422)
        Me.tabLocationDefaults.TabIndex = 7
        Me.tabLocationDefaults.Text = " Location Defaults "
        '
        'lblLocationDefaults
        '
        Me.lblLocationDefaults.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lblLocationDefaults.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLocationDefaults.Location = New System.Drawing.Point(16, 16)
        Me.lblLocationDefaults.Name = "lblLocationDefaults"
        Me.lblLocationDefaults.Size = New System.Drawing.Size(432, 16)
        Me.lblLocationDefaults.TabIndex = 9
        Me.lblLocationDefaults.Text = "Location Defaults for New Sheets"
        Me.lblLocationDefaults.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'grpSheetArea
        '
        Me.grpSheetArea.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grpSheetArea.BackColor = System.Drawing.Color.WhiteSmoke
        Me.grpSheetArea.Controls.Add(Me.Label4)
        Me.grpSheetArea.Controls.Add(Me.txtTopRightY)
        Me.grpSheetArea.Controls.Add(Me.txtTopRightX)
        Me.grpSheetArea.Controls.Add(Me.Label2)
        Me.grpSheetArea.Controls.Add(Me.txtBottomLeftY)
        Me.grpSheetArea.Controls.Add(Me.txtBottomLeftX)
        Me.grpSheetArea.Controls.Add(Me.lblTopRight)
        Me.grpSheetArea.Controls.Add(Me.lblBottomLeft)
        Me.grpSheetArea.Controls.Add(Me.btnWindow)
        Me.grpSheetArea.Controls.Add(Me.rdoPageSetup)
        Me.grpSheetArea.Controls.Add(Me.rdoWindow)
        Me.grpSheetArea.Controls.Add(Me.rdoExtents)
        Me.grpSheetArea.Controls.Add(Me.rdoLayoutLimits)
        Me.grpSheetArea.Location = New System.Drawing.Point(8, 48)
        Me.grpSheetArea.Name = "grpSheetArea"
        Me.grpSheetArea.Size = New System.Drawing.Size(440, 368)
        Me.grpSheetArea.TabIndex = 7
        Me.grpSheetArea.TabStop = False
        Me.grpSheetArea.Text = "Sheet Area"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(240, 184)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(10, 13)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = ","
        '
        'txtTopRightY
        '
        Me.txtTopRightY.Location = New System.Drawing.Point(256, 176)
        Me.txtTopRightY.Name = "txtTopRightY"
        Me.txtTopRightY.Size = New System.Drawing.Size(88, 20)
        Me.txtTopRightY.TabIndex = 11
        Me.txtTopRightY.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtTopRightX
        '
        Me.txtTopRightX.Location = New System.Drawing.Point(144, 176)
        Me.txtTopRightX.Name = "txtTopRightX"
        Me.txtTopRightX.Size = New System.Drawing.Size(88, 20)
        Me.txtTopRightX.TabIndex = 10
        Me.txtTopRightX.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(240, 160)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(10, 13)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = ","
        '
        'txtBottomLeftY
        '
        Me.txtBottomLeftY.Location = New System.Drawing.Point(256, 152)
        Me.txtBottomLeftY.Name = "txtBottomLeftY"
        Me.txtBottomLeftY.Size = New System.Drawing.Size(88, 20)
        Me.txtBottomLeftY.TabIndex = 8
        Me.txtBottomLeftY.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtBottomLeftX
        '
        Me.txtBottomLeftX.Location = New System.Drawing.Point(144, 152)
        Me.txtBottomLeftX.Name = "txtBottomLeftX"
        Me.txtBottomLeftX.Size = New System.Drawing.Size(88, 20)
        Me.txtBottomLeftX.TabIndex = 7
        Me.txtBottomLeftX.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblTopRight
        '
        Me.lblTopRight.Location = New System.Drawing.Point(72, 176)
        Me.lblTopRight.Name = "lblTopRight"
        Me.lblTopRight.Size = New System.Drawing.Size(72, 23)
        Me.lblTopRight.TabIndex = 6
        Me.lblTopRight.Text = "Top Right"
        '
        'lblBottomLeft
        '
        Me.lblBottomLeft.Location = New System.Drawing.Point(72, 152)
        Me.lblBottomLeft.Name = "lblBottomLeft"
        Me.lblBottomLeft.Size = New System.Drawing.Size(72, 23)
        Me.lblBottomLeft.TabIndex = 5
        Me.lblBottomLeft.Text = "Bottom Left"
        '
        'btnWindow
        '
        Me.btnWindow.BackColor = System.Drawing.SystemColors.Control
        Me.btnWindow.ColorMode = PelnoRa.LANLARELButton.ColorModeEnum.Lighter
        Me.btnWindow.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.btnWindow.Location = New System.Drawing.Point(168, 120)
        Me.btnWindow.Name = "btnWindow"
        Me.btnWindow.Size = New System.Drawing.Size(176, 21)
        Me.btnWindow.TabIndex = 4
        Me.btnWindow.Text = "Use Current Zoom Region"
        Me.btnWindow.UseVisualStyleBackColor = False
        '
        'rdoPageSetup
        '
        Me.rdoPageSetup.Location = New System.Drawing.Point(24, 88)
        Me.rdoPageSetup.Name = "rdoPageSetup"
        Me.rdoPageSetup.Size = New System.Drawing.Size(328, 24)
        Me.rdoPageSetup.TabIndex = 2
        Me.rdoPageSetup.TabStop = True
        Me.rdoPageSetup.Text = "Use Page Setup  ( Display, View, Window )"
        '
        'rdoWindow
        '
        Me.rdoWindow.Location = New System.Drawing.Point(24, 120)
        Me.rdoWindow.Name = "rdoWindow"
        Me.rdoWindow.Size = New System.Drawing.Size(160, 24)
        Me.rdoWindow.TabIndex = 3
        Me.rdoWindow.TabStop = True
        Me.rdoWindow.Text = "Region  ( tiled DWG )"
        '
        'rdoExtents
        '
        Me.rdoExtents.Location = New System.Drawing.Point(24, 56)
        Me.rdoExtents.Name = "rdoExtents"
        Me.rdoExtents.Size = New System.Drawing.Size(152, 24)
        Me.rdoExtents.TabIndex = 1
        Me.rdoExtents.TabStop = True
        Me.rdoExtents.Text = "Extents"
        '
        'rdoLayoutLimits
        '
        Me.rdoLayoutLimits.Location = New System.Drawing.Point(24, 24)
        Me.rdoLayoutLimits.Name = "rdoLayoutLimits"
        Me.rdoLayoutLimits.Size = New System.Drawing.Size(152, 24)
        Me.rdoLayoutLimits.TabIndex = 0
        Me.rdoLayoutLimits.TabStop = True
        Me.rdoLayoutLimits.Text = "Layout / Limits"
        '
        'tabPlotDefaults
        '
        Me.tabPlotDefaults.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tabPlotDefaults.Controls.Add(Me.lblPlotDefaultsTitle)
        Me.tabPlotDefaults.Controls.Add(Me.grpViewableColor)
        Me.tabPlotDefaults.Controls.Add(Me.grpPrintableColor)
        Me.tabPlotDefaults.Controls.Add(Me.grpViewable)
        Me.tabPlotDefaults.Controls.Add(Me.grpPrintable)
        Me.tabPlotDefaults.Location = New System.Drawing.Point(4, 22)
        Me.tabPlotDefaults.Name = "tabPlotDefaults"
        Me.tabPlotDefaults.Size = New System.Drawing.Size(460, 422)
        Me.tabPlotDefaults.TabIndex = 6
        Me.tabPlotDefaults.Text = " Plot Defaults "
        '
        'lblPlotDefaultsTitle
        '
        Me.lblPlotDefaultsTitle.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lblPlotDefaultsTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPlotDefaultsTitle.Location = New System.Drawing.Point(16, 8)
        Me.lblPlotDefaultsTitle.Name = "lblPlotDefaultsTitle"
        Me.lblPlotDefaultsTitle.Size = New System.Drawing.Size(432, 16)
        Me.lblPlotDefaultsTitle.TabIndex = 8
        Me.lblPlotDefaultsTitle.Text = "Plot Defaults for New Sheets"
        Me.lblPlotDefaultsTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'grpViewableColor
        '
        Me.grpViewableColor.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grpViewableColor.Controls.Add(Me.chkViewableDefaultColor)
        Me.grpViewableColor.Controls.Add(Me.cboViewablePlotStyleTableColor)
        Me.grpViewableColor.Controls.Add(Me.lblViewablePlotStyleTableColor)
        Me.grpViewableColor.Controls.Add(Me.chkViewableUsePageSetupColor)
        Me.grpViewableColor.Controls.Add(Me.cboViewablePlotterColor)
        Me.grpViewableColor.Controls.Add(Me.lblViewablePlotterColor)
        Me.grpViewableColor.Location = New System.Drawing.Point(16, 328)
        Me.grpViewableColor.Name = "grpViewableColor"
        Me.grpViewableColor.Size = New System.Drawing.Size(432, 89)
        Me.grpViewableColor.TabIndex = 7
        Me.grpViewableColor.TabStop = False
        Me.grpViewableColor.Text = "Viewable, Color"
        '
        'chkViewableDefaultColor
        '
        Me.chkViewableDefaultColor.Location = New System.Drawing.Point(24, 64)
        Me.chkViewableDefaultColor.Name = "chkViewableDefaultColor"
        Me.chkViewableDefaultColor.Size = New System.Drawing.Size(152, 23)
        Me.chkViewableDefaultColor.TabIndex = 5
        Me.chkViewableDefaultColor.Text = "Make Default Viewable"
        '
        'cboViewablePlotStyleTableColor
        '
        Me.cboViewablePlotStyleTableColor.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.cboViewablePlotStyleTableColor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboViewablePlotStyleTableColor.Location = New System.Drawing.Point(112, 40)
        Me.cboViewablePlotStyleTableColor.Name = "cboViewablePlotStyleTableColor"
        Me.cboViewablePlotStyleTableColor.Size = New System.Drawing.Size(304, 21)
        Me.cboViewablePlotStyleTableColor.TabIndex = 1
        '
        'lblViewablePlotStyleTableColor
        '
        Me.lblViewablePlotStyleTableColor.AutoSize = True
        Me.lblViewablePlotStyleTableColor.Location = New System.Drawing.Point(16, 45)
        Me.lblViewablePlotStyleTableColor.Name = "lblViewablePlotStyleTableColor"
        Me.lblViewablePlotStyleTableColor.Size = New System.Drawing.Size(81, 13)
        Me.lblViewablePlotStyleTableColor.TabIndex = 3
        Me.lblViewablePlotStyleTableColor.Text = "Plot Style Table"
        '
        'chkViewableUsePageSetupColor
        '
        Me.chkViewableUsePageSetupColor.Location = New System.Drawing.Point(176, 64)
        Me.chkViewableUsePageSetupColor.Name = "chkViewableUsePageSetupColor"
        Me.chkViewableUsePageSetupColor.Size = New System.Drawing.Size(152, 23)
        Me.chkViewableUsePageSetupColor.TabIndex = 2
        Me.chkViewableUsePageSetupColor.Text = "Use Page Setup"
        Me.chkViewableUsePageSetupColor.Visible = False
        '
        'cboViewablePlotterColor
        '
        Me.cboViewablePlotterColor.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.cboViewablePlotterColor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboViewablePlotterColor.Location = New System.Drawing.Point(112, 16)
        Me.cboViewablePlotterColor.Name = "cboViewablePlotterColor"
        Me.cboViewablePlotterColor.Size = New System.Drawing.Size(304, 21)
        Me.cboViewablePlotterColor.TabIndex = 0
        '
        'lblViewablePlotterColor
        '
        Me.lblViewablePlotterColor.AutoSize = True
        Me.lblViewablePlotterColor.Location = New System.Drawing.Point(16, 21)
        Me.lblViewablePlotterColor.Name = "lblViewablePlotterColor"
        Me.lblViewablePlotterColor.Size = New System.Drawing.Size(62, 13)
        Me.lblViewablePlotterColor.TabIndex = 0
        Me.lblViewablePlotterColor.Text = "Plot Device"
        '
        'grpPrintableColor
        '
        Me.grpPrintableColor.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grpPrintableColor.Controls.Add(Me.chkPrintableDefaultColor)
        Me.grpPrintableColor.Controls.Add(Me.cboPrintablePlotStyleTableColor)
        Me.grpPrintableColor.Controls.Add(Me.lblPrintablePlotStyleTableColor)
        Me.grpPrintableColor.Controls.Add(Me.chkPrintableUsePageSetupColor)
        Me.grpPrintableColor.Controls.Add(Me.cboPrintablePlotterColor)
        Me.grpPrintableColor.Controls.Add(Me.lblPrintablePlotterColor)
        Me.grpPrintableColor.Location = New System.Drawing.Point(16, 232)
        Me.grpPrintableColor.Name = "grpPrintableColor"
        Me.grpPrintableColor.Size = New System.Drawing.Size(432, 89)
        Me.grpPrintableColor.TabIndex = 6
        Me.grpPrintableColor.TabStop = False
        Me.grpPrintableColor.Text = "Printable, Color"
        '
        'chkPrintableDefaultColor
        '
        Me.chkPrintableDefaultColor.Location = New System.Drawing.Point(24, 64)
        Me.chkPrintableDefaultColor.Name = "chkPrintableDefaultColor"
        Me.chkPrintableDefaultColor.Size = New System.Drawing.Size(152, 23)
        Me.chkPrintableDefaultColor.TabIndex = 4
        Me.chkPrintableDefaultColor.Text = "Make Default Printable"
        '
        'cboPrintablePlotStyleTableColor
        '
        Me.cboPrintablePlotStyleTableColor.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.cboPrintablePlotStyleTableColor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPrintablePlotStyleTableColor.Location = New System.Drawing.Point(112, 40)
        Me.cboPrintablePlotStyleTableColor.Name = "cboPrintablePlotStyleTableColor"
        Me.cboPrintablePlotStyleTableColor.Size = New System.Drawing.Size(304, 21)
        Me.cboPrintablePlotStyleTableColor.TabIndex = 1
        '
        'lblPrintablePlotStyleTableColor
        '
        Me.lblPrintablePlotStyleTableColor.AutoSize = True
        Me.lblPrintablePlotStyleTableColor.Location = New System.Drawing.Point(16, 45)
        Me.lblPrintablePlotStyleTableColor.Name = "lblPrintablePlotStyleTableColor"
        Me.lblPrintablePlotStyleTableColor.Size = New System.Drawing.Size(81, 13)
        Me.lblPrintablePlotStyleTableColor.TabIndex = 3
        Me.lblPrintablePlotStyleTableColor.Text = "Plot Style Table"
        '
        'chkPrintableUsePageSetupColor
        '
        Me.chkPrintableUsePageSetupColor.Location = New System.Drawing.Point(176, 64)
        Me.chkPrintableUsePageSetupColor.Name = "chkPrintableUsePageSetupColor"
        Me.chkPrintableUsePageSetupColor.Size = New System.Drawing.Size(152, 23)
        Me.chkPrintableUsePageSetupColor.TabIndex = 2
        Me.chkPrintableUsePageSetupColor.Text = "Use Page Setup"
        Me.chkPrintableUsePageSetupColor.Visible = False
        '
        'cboPrintablePlotterColor
        '
        Me.cboPrintablePlotterColor.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.cboPrintablePlotterColor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPrintablePlotterColor.Location = New System.Drawing.Point(112, 16)
        Me.cboPrintablePlotterColor.Name = "cboPrintablePlotterColor"
        Me.cboPrintablePlotterColor.Size = New System.Drawing.Size(304, 21)
        Me.cboPrintablePlotterColor.TabIndex = 0
        '
        'lblPrintablePlotterColor
        '
        Me.lblPrintablePlotterColor.AutoSize = True
        Me.lblPrintablePlotterColor.Location = New System.Drawing.Point(16, 21)
        Me.lblPrintablePlotterColor.Name = "lblPrintablePlotterColor"
        Me.lblPrintablePlotterColor.Size = New System.Drawing.Size(62, 13)
        Me.lblPrintablePlotterColor.TabIndex = 0
        Me.lblPrintablePlotterColor.Text = "Plot Device"
        '
        'grpViewable
        '
        Me.grpViewable.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grpViewable.Controls.Add(Me.chkViewableDefault)
        Me.grpViewable.Controls.Add(Me.cboViewablePlotStyleTable)
        Me.grpViewable.Controls.Add(Me.lblViewablePlotStyleTable)
        Me.grpViewable.Controls.Add(Me.chkViewableUsePageSetup)
        Me.grpViewable.Controls.Add(Me.cboViewablePlotter)
        Me.grpViewable.Controls.Add(Me.lblViewablePlotter)
        Me.grpViewable.Location = New System.Drawing.Point(16, 128)
        Me.grpViewable.Name = "grpViewable"
        Me.grpViewable.Size = New System.Drawing.Size(432, 89)
        Me.grpViewable.TabIndex = 4
        Me.grpViewable.TabStop = False
        Me.grpViewable.Text = "Viewable, Monochrome"
        '
        'chkViewableDefault
        '
        Me.chkViewableDefault.Location = New System.Drawing.Point(24, 64)
        Me.chkViewableDefault.Name = "chkViewableDefault"
        Me.chkViewableDefault.Size = New System.Drawing.Size(152, 23)
        Me.chkViewableDefault.TabIndex = 5
        Me.chkViewableDefault.Text = "Make Default Viewable"
        '
        'cboViewablePlotStyleTable
        '
        Me.cboViewablePlotStyleTable.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.cboViewablePlotStyleTable.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboViewablePlotStyleTable.Location = New System.Drawing.Point(112, 40)
        Me.cboViewablePlotStyleTable.Name = "cboViewablePlotStyleTable"
        Me.cboViewablePlotStyleTable.Size = New System.Drawing.Size(304, 21)
        Me.cboViewablePlotStyleTable.TabIndex = 1
        '
        'lblViewablePlotStyleTable
        '
        Me.lblViewablePlotStyleTable.AutoSize = True
        Me.lblViewablePlotStyleTable.Location = New System.Drawing.Point(16, 45)
        Me.lblViewablePlotStyleTable.Name = "lblViewablePlotStyleTable"
        Me.lblViewablePlotStyleTable.Size = New System.Drawing.Size(81, 13)
        Me.lblViewablePlotStyleTable.TabIndex = 3
        Me.lblViewablePlotStyleTable.Text = "Plot Style Table"
        '
        'chkViewableUsePageSetup
        '
        Me.chkViewableUsePageSetup.Location = New System.Drawing.Point(176, 64)
        Me.chkViewableUsePageSetup.Name = "chkViewableUsePageSetup"
        Me.chkViewableUsePageSetup.Size = New System.Drawing.Size(152, 23)
        Me.chkViewableUsePageSetup.TabIndex = 2
        Me.chkViewableUsePageSetup.Text = "Use Page Setup"
        Me.chkViewableUsePageSetup.Visible = False
        '
        'cboViewablePlotter
        '
        Me.cboViewablePlotter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.cboViewablePlotter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboViewablePlotter.Location = New System.Drawing.Point(112, 16)
        Me.cboViewablePlotter.Name = "cboViewablePlotter"
        Me.cboViewablePlotter.Size = New System.Drawing.Size(304, 21)
        Me.cboViewablePlotter.TabIndex = 0
        '
        'lblViewablePlotter
        '
        Me.lblViewablePlotter.AutoSize = True
        Me.lblViewablePlotter.Location = New System.Drawing.Point(16, 21)
        Me.lblViewablePlotter.Name = "lblViewablePlotter"
        Me.lblViewablePlotter.Size = New System.Drawing.Size(62, 13)
        Me.lblViewablePlotter.TabIndex = 0
        Me.lblViewablePlotter.Text = "Plot Device"
        '
        'grpPrintable
        '
        Me.grpPrintable.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grpPrintable.Controls.Add(Me.chkPrintableDefault)
        Me.grpPrintable.Controls.Add(Me.cboPrintablePlotStyleTable)
        Me.grpPrintable.Controls.Add(Me.lblPrintablePlotStyleTable)
        Me.grpPrintable.Controls.Add(Me.chkPrintableUsePageSetup)
        Me.grpPrintable.Controls.Add(Me.cboPrintablePlotter)
        Me.grpPrintable.Controls.Add(Me.lblPrintablePlotter)
        Me.grpPrintable.Location = New System.Drawing.Point(16, 32)
        Me.grpPrintable.Name = "grpPrintable"
        Me.grpPrintable.Size = New System.Drawing.Size(432, 89)
        Me.grpPrintable.TabIndex = 3
        Me.grpPrintable.TabStop = False
        Me.grpPrintable.Text = "Printable, Monochrome"
        '
        'chkPrintableDefault
        '
        Me.chkPrintableDefault.Location = New System.Drawing.Point(24, 64)
        Me.chkPrintableDefault.Name = "chkPrintableDefault"
        Me.chkPrintableDefault.Size = New System.Drawing.Size(152, 23)
        Me.chkPrintableDefault.TabIndex = 4
        Me.chkPrintableDefault.Text = "Make Default Printable"
        '
        'cboPrintablePlotStyleTable
        '
        Me.cboPrintablePlotStyleTable.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.cboPrintablePlotStyleTable.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPrintablePlotStyleTable.Location = New System.Drawing.Point(112, 40)
        Me.cboPrintablePlotStyleTable.Name = "cboPrintablePlotStyleTable"
        Me.cboPrintablePlotStyleTable.Size = New System.Drawing.Size(304, 21)
        Me.cboPrintablePlotStyleTable.TabIndex = 1
        '
        'lblPrintablePlotStyleTable
        '
        Me.lblPrintablePlotStyleTable.AutoSize = True
        Me.lblPrintablePlotStyleTable.Location = New System.Drawing.Point(16, 45)
        Me.lblPrintablePlotStyleTable.Name = "lblPrintablePlotStyleTable"
        Me.lblPrintablePlotStyleTable.Size = New System.Drawing.Size(81, 13)
        Me.lblPrintablePlotStyleTable.TabIndex = 3
        Me.lblPrintablePlotStyleTable.Text = "Plot Style Table"
        '
        'chkPrintableUsePageSetup
        '
        Me.chkPrintableUsePageSetup.Location = New System.Drawing.Point(176, 64)
        Me.chkPrintableUsePageSetup.Name = "chkPrintableUsePageSetup"
        Me.chkPrintableUsePageSetup.Size = New System.Drawing.Size(152, 23)
        Me.chkPrintableUsePageSetup.TabIndex = 2
        Me.chkPrintableUsePageSetup.Text = "Use Page Setup"
        Me.chkPrintableUsePageSetup.Visible = False
        '
        'cboPrintablePlotter
        '
        Me.cboPrintablePlotter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.cboPrintablePlotter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPrintablePlotter.Location = New System.Drawing.Point(112, 16)
        Me.cboPrintablePlotter.Name = "cboPrintablePlotter"
        Me.cboPrintablePlotter.Size = New System.Drawing.Size(304, 21)
        Me.cboPrintablePlotter.TabIndex = 0
        '
        'lblPrintablePlotter
        '
        Me.lblPrintablePlotter.AutoSize = True
        Me.lblPrintablePlotter.Location = New System.Drawing.Point(16, 21)
        Me.lblPrintablePlotter.Name = "lblPrintablePlotter"
        Me.lblPrintablePlotter.Size = New System.Drawing.Size(62, 13)
        Me.lblPrintablePlotter.TabIndex = 0
        Me.lblPrintablePlotter.Text = "Plot Device"
        '
        'tabXrefDefaults
        '
        Me.tabXrefDefaults.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tabXrefDefaults.Controls.Add(Me.grpOLE)
        Me.tabXrefDefaults.Controls.Add(Me.grpDWG)
        Me.tabXrefDefaults.Controls.Add(Me.grpPlotStyle)
        Me.tabXrefDefaults.Controls.Add(Me.lblXref)
        Me.tabXrefDefaults.Controls.Add(Me.grpFont)
        Me.tabXrefDefaults.Location = New System.Drawing.Point(4, 22)
        Me.tabXrefDefaults.Name = "tabXrefDefaults"
        Me.tabXrefDefaults.Size = New System.Drawing.Size(460, 422)
        Me.tabXrefDefaults.TabIndex = 5
        Me.tabXrefDefaults.Text = " xRef Defaults "
        '
        'grpOLE
        '
        Me.grpOLE.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grpOLE.Controls.Add(Me.rdoOLENone)
        Me.grpOLE.Controls.Add(Me.btnOLE)
        Me.grpOLE.Controls.Add(Me.txtOLE)
        Me.grpOLE.Controls.Add(Me.rdoOLEProject)
        Me.grpOLE.Controls.Add(Me.rdoOLELocal)
        Me.grpOLE.Location = New System.Drawing.Point(8, 328)
        Me.grpOLE.Name = "grpOLE"
        Me.grpOLE.Size = New System.Drawing.Size(440, 72)
        Me.grpOLE.TabIndex = 5
        Me.grpOLE.TabStop = False
        Me.grpOLE.Text = "Images"
        '
        'rdoOLENone
        '
        Me.rdoOLENone.Checked = True
        Me.rdoOLENone.Enabled = False
        Me.rdoOLENone.Location = New System.Drawing.Point(8, 16)
        Me.rdoOLENone.Name = "rdoOLENone"
        Me.rdoOLENone.Size = New System.Drawing.Size(88, 24)
        Me.rdoOLENone.TabIndex = 4
        Me.rdoOLENone.TabStop = True
        Me.rdoOLENone.Text = "No Default"
        '
        'btnOLE
        '
        Me.btnOLE.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOLE.BackColor = System.Drawing.SystemColors.Control
        Me.btnOLE.ColorMode = PelnoRa.LANLARELButton.ColorModeEnum.Lighter
        Me.btnOLE.Enabled = False
        Me.btnOLE.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.btnOLE.Location = New System.Drawing.Point(408, 40)
        Me.btnOLE.Name = "btnOLE"
        Me.btnOLE.Size = New System.Drawing.Size(24, 21)
        Me.btnOLE.TabIndex = 5
        Me.btnOLE.Text = "..."
        Me.btnOLE.UseVisualStyleBackColor = False
        '
        'txtOLE
        '
        Me.txtOLE.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtOLE.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtOLE.Location = New System.Drawing.Point(104, 40)
        Me.txtOLE.Name = "txtOLE"
        Me.txtOLE.ReadOnly = True
        Me.txtOLE.Size = New System.Drawing.Size(296, 20)
        Me.txtOLE.TabIndex = 2
        Me.txtOLE.TabStop = False
        '
        'rdoOLEProject
        '
        Me.rdoOLEProject.Enabled = False
        Me.rdoOLEProject.Location = New System.Drawing.Point(8, 40)
        Me.rdoOLEProject.Name = "rdoOLEProject"
        Me.rdoOLEProject.Size = New System.Drawing.Size(96, 24)
        Me.rdoOLEProject.TabIndex = 1
        Me.rdoOLEProject.Text = "xRef Project :"
        '
        'rdoOLELocal
        '
        Me.rdoOLELocal.Location = New System.Drawing.Point(104, 16)
        Me.rdoOLELocal.Name = "rdoOLELocal"
        Me.rdoOLELocal.Size = New System.Drawing.Size(248, 24)
        Me.rdoOLELocal.TabIndex = 0
        Me.rdoOLELocal.Text = "Local to Document : *.tif, *.jpg, *.gif, etc"
        '
        'grpDWG
        '
        Me.grpDWG.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grpDWG.Controls.Add(Me.rdoDWGNone)
        Me.grpDWG.Controls.Add(Me.btnDWG)
        Me.grpDWG.Controls.Add(Me.txtDWG)
        Me.grpDWG.Controls.Add(Me.rdoDWGProject)
        Me.grpDWG.Controls.Add(Me.rdoDWGLocal)
        Me.grpDWG.Location = New System.Drawing.Point(8, 232)
        Me.grpDWG.Name = "grpDWG"
        Me.grpDWG.Size = New System.Drawing.Size(440, 72)
        Me.grpDWG.TabIndex = 4
        Me.grpDWG.TabStop = False
        Me.grpDWG.Text = "DWG Files"
        '
        'rdoDWGNone
        '
        Me.rdoDWGNone.Checked = True
        Me.rdoDWGNone.Enabled = False
        Me.rdoDWGNone.Location = New System.Drawing.Point(8, 16)
        Me.rdoDWGNone.Name = "rdoDWGNone"
        Me.rdoDWGNone.Size = New System.Drawing.Size(88, 24)
        Me.rdoDWGNone.TabIndex = 4
        Me.rdoDWGNone.TabStop = True
        Me.rdoDWGNone.Text = "No Default"
        '
        'btnDWG
        '
        Me.btnDWG.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDWG.BackColor = System.Drawing.SystemColors.Control
        Me.btnDWG.ColorMode = PelnoRa.LANLARELButton.ColorModeEnum.Lighter
        Me.btnDWG.Enabled = False
        Me.btnDWG.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.btnDWG.Location = New System.Drawing.Point(408, 40)
        Me.btnDWG.Name = "btnDWG"
        Me.btnDWG.Size = New System.Drawing.Size(24, 21)
        Me.btnDWG.TabIndex = 5
        Me.btnDWG.Text = "..."
        Me.btnDWG.UseVisualStyleBackColor = False
        '
        'txtDWG
        '
        Me.txtDWG.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtDWG.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtDWG.Location = New System.Drawing.Point(104, 40)
        Me.txtDWG.Name = "txtDWG"
        Me.txtDWG.ReadOnly = True
        Me.txtDWG.Size = New System.Drawing.Size(296, 20)
        Me.txtDWG.TabIndex = 2
        Me.txtDWG.TabStop = False
        '
        'rdoDWGProject
        '
        Me.rdoDWGProject.Enabled = False
        Me.rdoDWGProject.Location = New System.Drawing.Point(8, 40)
        Me.rdoDWGProject.Name = "rdoDWGProject"
        Me.rdoDWGProject.Size = New System.Drawing.Size(96, 24)
        Me.rdoDWGProject.TabIndex = 1
        Me.rdoDWGProject.Text = "xRef Project :"
        '
        'rdoDWGLocal
        '
        Me.rdoDWGLocal.Location = New System.Drawing.Point(104, 16)
        Me.rdoDWGLocal.Name = "rdoDWGLocal"
        Me.rdoDWGLocal.Size = New System.Drawing.Size(248, 24)
        Me.rdoDWGLocal.TabIndex = 0
        Me.rdoDWGLocal.Text = "Local to Document : *.dwg"
        '
        'grpPlotStyle
        '
        Me.grpPlotStyle.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grpPlotStyle.Controls.Add(Me.rdoPlotStyleNone)
        Me.grpPlotStyle.Controls.Add(Me.btnPlotStyle)
        Me.grpPlotStyle.Controls.Add(Me.txtPlotStyle)
        Me.grpPlotStyle.Controls.Add(Me.rdoPlotStyleProject)
        Me.grpPlotStyle.Controls.Add(Me.rdoPlotStyleLocal)
        Me.grpPlotStyle.Location = New System.Drawing.Point(8, 136)
        Me.grpPlotStyle.Name = "grpPlotStyle"
        Me.grpPlotStyle.Size = New System.Drawing.Size(440, 72)
        Me.grpPlotStyle.TabIndex = 3
        Me.grpPlotStyle.TabStop = False
        Me.grpPlotStyle.Text = "Plot Configurations and Plot Style Tables"
        '
        'rdoPlotStyleNone
        '
        Me.rdoPlotStyleNone.Checked = True
        Me.rdoPlotStyleNone.Enabled = False
        Me.rdoPlotStyleNone.Location = New System.Drawing.Point(8, 16)
        Me.rdoPlotStyleNone.Name = "rdoPlotStyleNone"
        Me.rdoPlotStyleNone.Size = New System.Drawing.Size(88, 24)
        Me.rdoPlotStyleNone.TabIndex = 4
        Me.rdoPlotStyleNone.TabStop = True
        Me.rdoPlotStyleNone.Text = "No Default"
        '
        'btnPlotStyle
        '
        Me.btnPlotStyle.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPlotStyle.BackColor = System.Drawing.SystemColors.Control
        Me.btnPlotStyle.ColorMode = PelnoRa.LANLARELButton.ColorModeEnum.Lighter
        Me.btnPlotStyle.Enabled = False
        Me.btnPlotStyle.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.btnPlotStyle.Location = New System.Drawing.Point(408, 40)
        Me.btnPlotStyle.Name = "btnPlotStyle"
        Me.btnPlotStyle.Size = New System.Drawing.Size(24, 21)
        Me.btnPlotStyle.TabIndex = 5
        Me.btnPlotStyle.Text = "..."
        Me.btnPlotStyle.UseVisualStyleBackColor = False
        '
        'txtPlotStyle
        '
        Me.txtPlotStyle.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtPlotStyle.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtPlotStyle.Location = New System.Drawing.Point(104, 40)
        Me.txtPlotStyle.Name = "txtPlotStyle"
        Me.txtPlotStyle.ReadOnly = True
        Me.txtPlotStyle.Size = New System.Drawing.Size(296, 20)
        Me.txtPlotStyle.TabIndex = 2
        Me.txtPlotStyle.TabStop = False
        '
        'rdoPlotStyleProject
        '
        Me.rdoPlotStyleProject.Enabled = False
        Me.rdoPlotStyleProject.Location = New System.Drawing.Point(8, 40)
        Me.rdoPlotStyleProject.Name = "rdoPlotStyleProject"
        Me.rdoPlotStyleProject.Size = New System.Drawing.Size(96, 24)
        Me.rdoPlotStyleProject.TabIndex = 1
        Me.rdoPlotStyleProject.Text = "xRef Project :"
        '
        'rdoPlotStyleLocal
        '
        Me.rdoPlotStyleLocal.Location = New System.Drawing.Point(104, 16)
        Me.rdoPlotStyleLocal.Name = "rdoPlotStyleLocal"
        Me.rdoPlotStyleLocal.Size = New System.Drawing.Size(248, 24)
        Me.rdoPlotStyleLocal.TabIndex = 0
        Me.rdoPlotStyleLocal.Text = "Local to Document : *.pc3, *.ctb, *.stb, *.dws"
        '
        'lblXref
        '
        Me.lblXref.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lblXref.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblXref.Location = New System.Drawing.Point(8, 8)
        Me.lblXref.Name = "lblXref"
        Me.lblXref.Size = New System.Drawing.Size(440, 16)
        Me.lblXref.TabIndex = 1
        Me.lblXref.Text = "xRef Defaults for New Sheets"
        Me.lblXref.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'grpFont
        '
        Me.grpFont.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grpFont.Controls.Add(Me.rdoFontNone)
        Me.grpFont.Controls.Add(Me.btnFont)
        Me.grpFont.Controls.Add(Me.txtFont)
        Me.grpFont.Controls.Add(Me.rdoFontProject)
        Me.grpFont.Controls.Add(Me.rdoFontLocal)
        Me.grpFont.Location = New System.Drawing.Point(8, 40)
        Me.grpFont.Name = "grpFont"
        Me.grpFont.Size = New System.Drawing.Size(440, 72)
        Me.grpFont.TabIndex = 0
        Me.grpFont.TabStop = False
        Me.grpFont.Text = "Fonts and Font Maps"
        '
        'rdoFontNone
        '
        Me.rdoFontNone.Checked = True
        Me.rdoFontNone.Enabled = False
        Me.rdoFontNone.Location = New System.Drawing.Point(8, 16)
        Me.rdoFontNone.Name = "rdoFontNone"
        Me.rdoFontNone.Size = New System.Drawing.Size(88, 24)
        Me.rdoFontNone.TabIndex = 4
        Me.rdoFontNone.TabStop = True
        Me.rdoFontNone.Text = "No Default"
        '
        'btnFont
        '
        Me.btnFont.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFont.BackColor = System.Drawing.SystemColors.Control
        Me.btnFont.ColorMode = PelnoRa.LANLARELButton.ColorModeEnum.Lighter
        Me.btnFont.Enabled = False
        Me.btnFont.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.btnFont.Location = New System.Drawing.Point(408, 40)
        Me.btnFont.Name = "btnFont"
        Me.btnFont.Size = New System.Drawing.Size(24, 21)
        Me.btnFont.TabIndex = 5
        Me.btnFont.Text = "..."
        Me.btnFont.UseVisualStyleBackColor = False
        '
        'txtFont
        '
        Me.txtFont.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtFont.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtFont.Location = New System.Drawing.Point(104, 40)
        Me.txtFont.Name = "txtFont"
        Me.txtFont.ReadOnly = True
        Me.txtFont.Size = New System.Drawing.Size(296, 20)
        Me.txtFont.TabIndex = 2
        Me.txtFont.TabStop = False
        '
        'rdoFontProject
        '
        Me.rdoFontProject.Enabled = False
        Me.rdoFontProject.Location = New System.Drawing.Point(8, 40)
        Me.rdoFontProject.Name = "rdoFontProject"
        Me.rdoFontProject.Size = New System.Drawing.Size(96, 24)
        Me.rdoFontProject.TabIndex = 1
        Me.rdoFontProject.Text = "xRef Project :"
        '
        'rdoFontLocal
        '
        Me.rdoFontLocal.Location = New System.Drawing.Point(104, 16)
        Me.rdoFontLocal.Name = "rdoFontLocal"
        Me.rdoFontLocal.Size = New System.Drawing.Size(248, 24)
        Me.rdoFontLocal.TabIndex = 0
        Me.rdoFontLocal.Text = "Local to Document : *.shx, *.fmp"
        '
        'tabBlocks
        '
        Me.tabBlocks.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tabBlocks.Controls.Add(Me.btnRemove)
        Me.tabBlocks.Controls.Add(Me.btnAdd)
        Me.tabBlocks.Controls.Add(Me.lstBlocks)
        Me.tabBlocks.Controls.Add(Me.txtBlocks)
        Me.tabBlocks.Controls.Add(Me.lblBlocks)
        Me.tabBlocks.Location = New System.Drawing.Point(4, 22)
        Me.tabBlocks.Name = "tabBlocks"
        Me.tabBlocks.Size = New System.Drawing.Size(460, 422)
        Me.tabBlocks.TabIndex = 8
        Me.tabBlocks.Text = " Blocks "
        '
        'btnRemove
        '
        Me.btnRemove.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRemove.BackColor = System.Drawing.SystemColors.Control
        Me.btnRemove.ColorMode = PelnoRa.LANLARELButton.ColorModeEnum.Lighter
        Me.btnRemove.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.btnRemove.Location = New System.Drawing.Point(360, 192)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(90, 21)
        Me.btnRemove.TabIndex = 18
        Me.btnRemove.Text = "Remove"
        Me.btnRemove.UseVisualStyleBackColor = False
        '
        'btnAdd
        '
        Me.btnAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAdd.BackColor = System.Drawing.SystemColors.Control
        Me.btnAdd.ColorMode = PelnoRa.LANLARELButton.ColorModeEnum.Lighter
        Me.btnAdd.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.btnAdd.Location = New System.Drawing.Point(360, 152)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(90, 21)
        Me.btnAdd.TabIndex = 17
        Me.btnAdd.Text = "Add"
        Me.btnAdd.UseVisualStyleBackColor = False
        '
        'lstBlocks
        '
        Me.lstBlocks.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lstBlocks.Location = New System.Drawing.Point(16, 136)
        Me.lstBlocks.Name = "lstBlocks"
        Me.lstBlocks.Size = New System.Drawing.Size(328, 264)
        Me.lstBlocks.TabIndex = 16
        '
        'txtBlocks
        '
        Me.txtBlocks.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtBlocks.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtBlocks.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBlocks.Location = New System.Drawing.Point(16, 64)
        Me.txtBlocks.Multiline = True
        Me.txtBlocks.Name = "txtBlocks"
        Me.txtBlocks.ReadOnly = True
        Me.txtBlocks.Size = New System.Drawing.Size(424, 56)
        Me.txtBlocks.TabIndex = 15
        Me.txtBlocks.Text = "This list will determine which blocks are used by AutoCAD" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "to extract LANLAREL attri" & _
            "butes." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Make sure all desired blocks are li" & _
            "sted."
        '
        'lblBlocks
        '
        Me.lblBlocks.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lblBlocks.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBlocks.Location = New System.Drawing.Point(16, 16)
        Me.lblBlocks.Name = "lblBlocks"
        Me.lblBlocks.Size = New System.Drawing.Size(432, 16)
        Me.lblBlocks.TabIndex = 14
        Me.lblBlocks.Text = "Attribute Blocks"
        Me.lblBlocks.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.BackColor = System.Drawing.SystemColors.Control
        Me.btnOK.ColorMode = PelnoRa.LANLARELButton.ColorModeEnum.Normal
        Me.btnOK.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.btnOK.Location = New System.Drawing.Point(280, 464)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(90, 21)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.ColorMode = PelnoRa.LANLARELButton.ColorModeEnum.Lighter
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.btnCancel.Location = New System.Drawing.Point(384, 464)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 21)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnImportDefaults
        '
        Me.btnImportDefaults.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnImportDefaults.BackColor = System.Drawing.SystemColors.Control
        Me.btnImportDefaults.ColorMode = PelnoRa.LANLARELButton.ColorModeEnum.Lighter
        Me.btnImportDefaults.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.btnImportDefaults.Location = New System.Drawing.Point(16, 464)
        Me.btnImportDefaults.Name = "btnImportDefaults"
        Me.btnImportDefaults.Size = New System.Drawing.Size(128, 21)
        Me.btnImportDefaults.TabIndex = 4
        Me.btnImportDefaults.TabStop = False
        Me.btnImportDefaults.Text = "Import Defaults"
        Me.btnImportDefaults.UseVisualStyleBackColor = False
        '
        'frmManageDesign
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(488, 494)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnImportDefaults)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.tabManageDesign)
        Me.Name = "frmManageDesign"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Manage Document"
        Me.tabManageDesign.ResumeLayout(False)
        Me.tabDesign.ResumeLayout(False)
        Me.tabDesign.PerformLayout()
        Me.grpLANLAREL.ResumeLayout(False)
        Me.grpLANLAREL.PerformLayout()
        Me.grpRevision.ResumeLayout(False)
        Me.grpRevision.PerformLayout()
        Me.tabApplication.ResumeLayout(False)
        Me.tabApplication.PerformLayout()
        Me.tabLocationDefaults.ResumeLayout(False)
        Me.grpSheetArea.ResumeLayout(False)
        Me.grpSheetArea.PerformLayout()
        Me.tabPlotDefaults.ResumeLayout(False)
        Me.grpViewableColor.ResumeLayout(False)
        Me.grpViewableColor.PerformLayout()
        Me.grpPrintableColor.ResumeLayout(False)
        Me.grpPrintableColor.PerformLayout()
        Me.grpViewable.ResumeLayout(False)
        Me.grpViewable.PerformLayout()
        Me.grpPrintable.ResumeLayout(False)
        Me.grpPrintable.PerformLayout()
        Me.tabXrefDefaults.ResumeLayout(False)
        Me.grpOLE.ResumeLayout(False)
        Me.grpOLE.PerformLayout()
        Me.grpDWG.ResumeLayout(False)
        Me.grpDWG.PerformLayout()
        Me.grpPlotStyle.ResumeLayout(False)
        Me.grpPlotStyle.PerformLayout()
        Me.grpFont.ResumeLayout(False)
        Me.grpFont.PerformLayout()
        Me.tabBlocks.ResumeLayout(False)
        Me.tabBlocks.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
