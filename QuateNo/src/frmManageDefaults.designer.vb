Option Strict On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmManageDefaults
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnCancel As PelnoRa.LANLARELButton
    Friend WithEvents btnOK As PelnoRa.LANLARELButton
    Friend WithEvents tabManageDefaults As PelnoRa.LANLARELTabControl
    Friend WithEvents tabPlotDefaults As System.Windows.Forms.TabPage
    Friend WithEvents tabXrefDefaults As System.Windows.Forms.TabPage
    Friend WithEvents rdoOLENone As System.Windows.Forms.RadioButton
    Friend WithEvents rdoOLEProject As System.Windows.Forms.RadioButton
    Friend WithEvents rdoOLELocal As System.Windows.Forms.RadioButton
    Friend WithEvents grpDWG As System.Windows.Forms.GroupBox
    Friend WithEvents rdoDWGNone As System.Windows.Forms.RadioButton
    Friend WithEvents btnDWG As PelnoRa.LANLARELButton
    Friend WithEvents txtDWG As System.Windows.Forms.TextBox
    Friend WithEvents rdoDWGProject As System.Windows.Forms.RadioButton
    Friend WithEvents rdoDWGLocal As System.Windows.Forms.RadioButton
    Friend WithEvents grpPlotStyle As System.Windows.Forms.GroupBox
    Friend WithEvents rdoPlotStyleNone As System.Windows.Forms.RadioButton
    Friend WithEvents btnPlotStyle As PelnoRa.LANLARELButton
    Friend WithEvents txtPlotStyle As System.Windows.Forms.TextBox
    Friend WithEvents rdoPlotStyleProject As System.Windows.Forms.RadioButton
    Friend WithEvents rdoPlotStyleLocal As System.Windows.Forms.RadioButton
    Friend WithEvents lblXref As System.Windows.Forms.Label
    Friend WithEvents grpFont As System.Windows.Forms.GroupBox
    Friend WithEvents rdoFontNone As System.Windows.Forms.RadioButton
    Friend WithEvents btnFont As PelnoRa.LANLARELButton
    Friend WithEvents txtFont As System.Windows.Forms.TextBox
    Friend WithEvents rdoFontProject As System.Windows.Forms.RadioButton
    Friend WithEvents rdoFontLocal As System.Windows.Forms.RadioButton
    Friend WithEvents grpViewableColor As System.Windows.Forms.GroupBox
    Friend WithEvents chkViewableDefaultColor As System.Windows.Forms.CheckBox
    Friend WithEvents cboViewablePlotStyleTableColor As System.Windows.Forms.ComboBox
    Friend WithEvents lblViewablePlotStyleTableColor As System.Windows.Forms.Label
    Friend WithEvents chkViewableUsePageSetupColor As System.Windows.Forms.CheckBox
    Friend WithEvents cboViewablePlotterColor As System.Windows.Forms.ComboBox
    Friend WithEvents lblViewablePlotterColor As System.Windows.Forms.Label
    Friend WithEvents grpPrintableColor As System.Windows.Forms.GroupBox
    Friend WithEvents chkPrintableDefaultColor As System.Windows.Forms.CheckBox
    Friend WithEvents lblPrintablePlotStyleTableColor As System.Windows.Forms.Label
    Friend WithEvents chkPrintableUsePageSetupColor As System.Windows.Forms.CheckBox
    Friend WithEvents cboPrintablePlotterColor As System.Windows.Forms.ComboBox
    Friend WithEvents lblPrintablePlotterColor As System.Windows.Forms.Label
    Friend WithEvents grpViewable As System.Windows.Forms.GroupBox
    Friend WithEvents chkViewableDefault As System.Windows.Forms.CheckBox
    Friend WithEvents cboViewablePlotStyleTable As System.Windows.Forms.ComboBox
    Friend WithEvents lblViewablePlotStyleTable As System.Windows.Forms.Label
    Friend WithEvents chkViewableUsePageSetup As System.Windows.Forms.CheckBox
    Friend WithEvents cboViewablePlotter As System.Windows.Forms.ComboBox
    Friend WithEvents lblViewablePlotter As System.Windows.Forms.Label
    Friend WithEvents grpPrintable As System.Windows.Forms.GroupBox
    Friend WithEvents chkPrintableDefault As System.Windows.Forms.CheckBox
    Friend WithEvents cboPrintablePlotStyleTable As System.Windows.Forms.ComboBox
    Friend WithEvents lblPrintablePlotStyleTable As System.Windows.Forms.Label
    Friend WithEvents chkPrintableUsePageSetup As System.Windows.Forms.CheckBox
    Friend WithEvents cboPrintablePlotter As System.Windows.Forms.ComboBox
    Friend WithEvents lblPrintablePlotter As System.Windows.Forms.Label
    Friend WithEvents txtOLE As System.Windows.Forms.TextBox
    Friend WithEvents grpOLE As System.Windows.Forms.GroupBox
    Friend WithEvents btnOLE As PelnoRa.LANLARELButton
    Friend WithEvents cboPrintablePlotStyleTableColor As System.Windows.Forms.ComboBox
    Friend WithEvents tabLocationDefaults As System.Windows.Forms.TabPage
    Friend WithEvents lblLocationDefaults As System.Windows.Forms.Label
    Friend WithEvents grpSheetArea As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtTopRightY As System.Windows.Forms.TextBox
    Friend WithEvents txtTopRightX As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtBottomLeftY As System.Windows.Forms.TextBox
    Friend WithEvents txtBottomLeftX As System.Windows.Forms.TextBox
    Friend WithEvents lblTopRight As System.Windows.Forms.Label
    Friend WithEvents lblBottomLeft As System.Windows.Forms.Label
    Friend WithEvents btnWindow As PelnoRa.LANLARELButton
    Friend WithEvents rdoPageSetup As System.Windows.Forms.RadioButton
    Friend WithEvents rdoWindow As System.Windows.Forms.RadioButton
    Friend WithEvents rdoExtents As System.Windows.Forms.RadioButton
    Friend WithEvents rdoLayoutLimits As System.Windows.Forms.RadioButton
    Friend WithEvents tabPreferences As System.Windows.Forms.TabPage
    Friend WithEvents lblPreferences As System.Windows.Forms.Label
    Friend WithEvents chkAlwaysSelectWindowOnAddSheet As System.Windows.Forms.CheckBox
    Friend WithEvents chkApplyDefaultsDiscardCurrentRegion As System.Windows.Forms.CheckBox
    Friend WithEvents chkApplyDefaultsDiscardCurrentPlotSettings As System.Windows.Forms.CheckBox
    Friend WithEvents cmbDefaultStatus As System.Windows.Forms.ComboBox
    Friend WithEvents lblDefaultStatus As System.Windows.Forms.Label
    Friend WithEvents lblPlotDefaults As System.Windows.Forms.Label
    Friend WithEvents tabBlocks As System.Windows.Forms.TabPage
    Friend WithEvents lblBlocks As System.Windows.Forms.Label
    Friend WithEvents txtBlocks As System.Windows.Forms.TextBox
    Friend WithEvents lstBlocks As System.Windows.Forms.ListBox
    Friend WithEvents btnAdd As PelnoRa.LANLARELButton
    Friend WithEvents btnRemove As PelnoRa.LANLARELButton
    Friend WithEvents chkShowPreviewOnPublish As System.Windows.Forms.CheckBox
    Friend WithEvents lblMenu As Label
    Friend WithEvents cmbMenu As ComboBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tabManageDefaults = New PelnoRa.LANLARELTabControl()
        Me.tabLocationDefaults = New System.Windows.Forms.TabPage()
        Me.lblLocationDefaults = New System.Windows.Forms.Label()
        Me.grpSheetArea = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtTopRightY = New System.Windows.Forms.TextBox()
        Me.txtTopRightX = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtBottomLeftY = New System.Windows.Forms.TextBox()
        Me.txtBottomLeftX = New System.Windows.Forms.TextBox()
        Me.lblTopRight = New System.Windows.Forms.Label()
        Me.lblBottomLeft = New System.Windows.Forms.Label()
        Me.btnWindow = New PelnoRa.LANLARELButton()
        Me.rdoPageSetup = New System.Windows.Forms.RadioButton()
        Me.rdoWindow = New System.Windows.Forms.RadioButton()
        Me.rdoExtents = New System.Windows.Forms.RadioButton()
        Me.rdoLayoutLimits = New System.Windows.Forms.RadioButton()
        Me.tabPlotDefaults = New System.Windows.Forms.TabPage()
        Me.lblPlotDefaults = New System.Windows.Forms.Label()
        Me.grpViewableColor = New System.Windows.Forms.GroupBox()
        Me.chkViewableDefaultColor = New System.Windows.Forms.CheckBox()
        Me.cboViewablePlotStyleTableColor = New System.Windows.Forms.ComboBox()
        Me.lblViewablePlotStyleTableColor = New System.Windows.Forms.Label()
        Me.chkViewableUsePageSetupColor = New System.Windows.Forms.CheckBox()
        Me.cboViewablePlotterColor = New System.Windows.Forms.ComboBox()
        Me.lblViewablePlotterColor = New System.Windows.Forms.Label()
        Me.grpPrintableColor = New System.Windows.Forms.GroupBox()
        Me.chkPrintableDefaultColor = New System.Windows.Forms.CheckBox()
        Me.cboPrintablePlotStyleTableColor = New System.Windows.Forms.ComboBox()
        Me.lblPrintablePlotStyleTableColor = New System.Windows.Forms.Label()
        Me.chkPrintableUsePageSetupColor = New System.Windows.Forms.CheckBox()
        Me.cboPrintablePlotterColor = New System.Windows.Forms.ComboBox()
        Me.lblPrintablePlotterColor = New System.Windows.Forms.Label()
        Me.grpViewable = New System.Windows.Forms.GroupBox()
        Me.chkViewableDefault = New System.Windows.Forms.CheckBox()
        Me.cboViewablePlotStyleTable = New System.Windows.Forms.ComboBox()
        Me.lblViewablePlotStyleTable = New System.Windows.Forms.Label()
        Me.chkViewableUsePageSetup = New System.Windows.Forms.CheckBox()
        Me.cboViewablePlotter = New System.Windows.Forms.ComboBox()
        Me.lblViewablePlotter = New System.Windows.Forms.Label()
        Me.grpPrintable = New System.Windows.Forms.GroupBox()
        Me.chkPrintableDefault = New System.Windows.Forms.CheckBox()
        Me.cboPrintablePlotStyleTable = New System.Windows.Forms.ComboBox()
        Me.lblPrintablePlotStyleTable = New System.Windows.Forms.Label()
        Me.chkPrintableUsePageSetup = New System.Windows.Forms.CheckBox()
        Me.cboPrintablePlotter = New System.Windows.Forms.ComboBox()
        Me.lblPrintablePlotter = New System.Windows.Forms.Label()
        Me.tabXrefDefaults = New System.Windows.Forms.TabPage()
        Me.grpOLE = New System.Windows.Forms.GroupBox()
        Me.rdoOLENone = New System.Windows.Forms.RadioButton()
        Me.btnOLE = New PelnoRa.LANLARELButton()
        Me.txtOLE = New System.Windows.Forms.TextBox()
        Me.rdoOLEProject = New System.Windows.Forms.RadioButton()
        Me.rdoOLELocal = New System.Windows.Forms.RadioButton()
        Me.grpDWG = New System.Windows.Forms.GroupBox()
        Me.rdoDWGNone = New System.Windows.Forms.RadioButton()
        Me.btnDWG = New PelnoRa.LANLARELButton()
        Me.txtDWG = New System.Windows.Forms.TextBox()
        Me.rdoDWGProject = New System.Windows.Forms.RadioButton()
        Me.rdoDWGLocal = New System.Windows.Forms.RadioButton()
        Me.grpPlotStyle = New System.Windows.Forms.GroupBox()
        Me.rdoPlotStyleNone = New System.Windows.Forms.RadioButton()
        Me.btnPlotStyle = New PelnoRa.LANLARELButton()
        Me.txtPlotStyle = New System.Windows.Forms.TextBox()
        Me.rdoPlotStyleProject = New System.Windows.Forms.RadioButton()
        Me.rdoPlotStyleLocal = New System.Windows.Forms.RadioButton()
        Me.lblXref = New System.Windows.Forms.Label()
        Me.grpFont = New System.Windows.Forms.GroupBox()
        Me.rdoFontNone = New System.Windows.Forms.RadioButton()
        Me.btnFont = New PelnoRa.LANLARELButton()
        Me.txtFont = New System.Windows.Forms.TextBox()
        Me.rdoFontProject = New System.Windows.Forms.RadioButton()
        Me.rdoFontLocal = New System.Windows.Forms.RadioButton()
        Me.tabBlocks = New System.Windows.Forms.TabPage()
        Me.btnRemove = New PelnoRa.LANLARELButton()
        Me.btnAdd = New PelnoRa.LANLARELButton()
        Me.lstBlocks = New System.Windows.Forms.ListBox()
        Me.txtBlocks = New System.Windows.Forms.TextBox()
        Me.lblBlocks = New System.Windows.Forms.Label()
        Me.tabPreferences = New System.Windows.Forms.TabPage()
        Me.lblMenu = New System.Windows.Forms.Label()
        Me.cmbMenu = New System.Windows.Forms.ComboBox()
        Me.chkShowPreviewOnPublish = New System.Windows.Forms.CheckBox()
        Me.lblDefaultStatus = New System.Windows.Forms.Label()
        Me.cmbDefaultStatus = New System.Windows.Forms.ComboBox()
        Me.chkApplyDefaultsDiscardCurrentPlotSettings = New System.Windows.Forms.CheckBox()
        Me.chkApplyDefaultsDiscardCurrentRegion = New System.Windows.Forms.CheckBox()
        Me.lblPreferences = New System.Windows.Forms.Label()
        Me.chkAlwaysSelectWindowOnAddSheet = New System.Windows.Forms.CheckBox()
        Me.btnCancel = New PelnoRa.LANLARELButton()
        Me.btnOK = New PelnoRa.LANLARELButton()
        Me.tabManageDefaults.SuspendLayout()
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
        Me.tabPreferences.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabManageDefaults
        '
        Me.tabManageDefaults.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.tabManageDefaults.Controls.Add(Me.tabLocationDefaults)
        Me.tabManageDefaults.Controls.Add(Me.tabPlotDefaults)
        Me.tabManageDefaults.Controls.Add(Me.tabXrefDefaults)
        Me.tabManageDefaults.Controls.Add(Me.tabBlocks)
        Me.tabManageDefaults.Controls.Add(Me.tabPreferences)
        Me.tabManageDefaults.LANLARELBackColor = System.Drawing.Color.WhiteSmoke
        Me.tabManageDefaults.DrawMode = System.Windows.Forms.TabDrawMode.OwnerDrawFixed
        Me.tabManageDefaults.Location = New System.Drawing.Point(8, 8)
        Me.tabManageDefaults.Name = "tabManageDefaults"
        Me.tabManageDefaults.SelectedIndex = 0
        Me.tabManageDefaults.Size = New System.Drawing.Size(428, 448)
        Me.tabManageDefaults.TabIndex = 0
        '
        'tabLocationDefaults
        '
        Me.tabLocationDefaults.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tabLocationDefaults.Controls.Add(Me.lblLocationDefaults)
        Me.tabLocationDefaults.Controls.Add(Me.grpSheetArea)
        Me.tabLocationDefaults.Location = New System.Drawing.Point(4, 22)
        Me.tabLocationDefaults.Name = "tabLocationDefaults"
        Me.tabLocationDefaults.Size = New System.Drawing.Size(420, 422)
        Me.tabLocationDefaults.TabIndex = 3
        Me.tabLocationDefaults.Text = " Location Defaults "
        '
        'lblLocationDefaults
        '
        Me.lblLocationDefaults.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.lblLocationDefaults.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLocationDefaults.Location = New System.Drawing.Point(16, 16)
        Me.lblLocationDefaults.Name = "lblLocationDefaults"
        Me.lblLocationDefaults.Size = New System.Drawing.Size(392, 16)
        Me.lblLocationDefaults.TabIndex = 11
        Me.lblLocationDefaults.Text = "Location Defaults for New Documents"
        Me.lblLocationDefaults.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'grpSheetArea
        '
        Me.grpSheetArea.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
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
        Me.grpSheetArea.Size = New System.Drawing.Size(400, 368)
        Me.grpSheetArea.TabIndex = 10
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
        Me.btnWindow.ColorMode = PelnoRa.LANLARELButton.ColorModeEnum.Secondary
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
        Me.tabPlotDefaults.Controls.Add(Me.lblPlotDefaults)
        Me.tabPlotDefaults.Controls.Add(Me.grpViewableColor)
        Me.tabPlotDefaults.Controls.Add(Me.grpPrintableColor)
        Me.tabPlotDefaults.Controls.Add(Me.grpViewable)
        Me.tabPlotDefaults.Controls.Add(Me.grpPrintable)
        Me.tabPlotDefaults.Location = New System.Drawing.Point(4, 22)
        Me.tabPlotDefaults.Name = "tabPlotDefaults"
        Me.tabPlotDefaults.Size = New System.Drawing.Size(420, 422)
        Me.tabPlotDefaults.TabIndex = 0
        Me.tabPlotDefaults.Text = " Plot Defaults "
        '
        'lblPlotDefaults
        '
        Me.lblPlotDefaults.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.lblPlotDefaults.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPlotDefaults.Location = New System.Drawing.Point(16, 8)
        Me.lblPlotDefaults.Name = "lblPlotDefaults"
        Me.lblPlotDefaults.Size = New System.Drawing.Size(392, 24)
        Me.lblPlotDefaults.TabIndex = 12
        Me.lblPlotDefaults.Text = "Plot Defaults for New Documents"
        Me.lblPlotDefaults.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'grpViewableColor
        '
        Me.grpViewableColor.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.grpViewableColor.Controls.Add(Me.chkViewableDefaultColor)
        Me.grpViewableColor.Controls.Add(Me.cboViewablePlotStyleTableColor)
        Me.grpViewableColor.Controls.Add(Me.lblViewablePlotStyleTableColor)
        Me.grpViewableColor.Controls.Add(Me.chkViewableUsePageSetupColor)
        Me.grpViewableColor.Controls.Add(Me.cboViewablePlotterColor)
        Me.grpViewableColor.Controls.Add(Me.lblViewablePlotterColor)
        Me.grpViewableColor.Location = New System.Drawing.Point(16, 328)
        Me.grpViewableColor.Name = "grpViewableColor"
        Me.grpViewableColor.Size = New System.Drawing.Size(392, 89)
        Me.grpViewableColor.TabIndex = 11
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
        Me.cboViewablePlotStyleTableColor.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.cboViewablePlotStyleTableColor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboViewablePlotStyleTableColor.Location = New System.Drawing.Point(112, 40)
        Me.cboViewablePlotStyleTableColor.Name = "cboViewablePlotStyleTableColor"
        Me.cboViewablePlotStyleTableColor.Size = New System.Drawing.Size(264, 21)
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
        Me.cboViewablePlotterColor.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.cboViewablePlotterColor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboViewablePlotterColor.Location = New System.Drawing.Point(112, 16)
        Me.cboViewablePlotterColor.Name = "cboViewablePlotterColor"
        Me.cboViewablePlotterColor.Size = New System.Drawing.Size(264, 21)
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
        Me.grpPrintableColor.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.grpPrintableColor.Controls.Add(Me.chkPrintableDefaultColor)
        Me.grpPrintableColor.Controls.Add(Me.cboPrintablePlotStyleTableColor)
        Me.grpPrintableColor.Controls.Add(Me.lblPrintablePlotStyleTableColor)
        Me.grpPrintableColor.Controls.Add(Me.chkPrintableUsePageSetupColor)
        Me.grpPrintableColor.Controls.Add(Me.cboPrintablePlotterColor)
        Me.grpPrintableColor.Controls.Add(Me.lblPrintablePlotterColor)
        Me.grpPrintableColor.Location = New System.Drawing.Point(16, 232)
        Me.grpPrintableColor.Name = "grpPrintableColor"
        Me.grpPrintableColor.Size = New System.Drawing.Size(392, 89)
        Me.grpPrintableColor.TabIndex = 10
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
        Me.cboPrintablePlotStyleTableColor.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.cboPrintablePlotStyleTableColor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPrintablePlotStyleTableColor.Location = New System.Drawing.Point(112, 40)
        Me.cboPrintablePlotStyleTableColor.Name = "cboPrintablePlotStyleTableColor"
        Me.cboPrintablePlotStyleTableColor.Size = New System.Drawing.Size(264, 21)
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
        Me.cboPrintablePlotterColor.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.cboPrintablePlotterColor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPrintablePlotterColor.Location = New System.Drawing.Point(112, 16)
        Me.cboPrintablePlotterColor.Name = "cboPrintablePlotterColor"
        Me.cboPrintablePlotterColor.Size = New System.Drawing.Size(264, 21)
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
        Me.grpViewable.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.grpViewable.Controls.Add(Me.chkViewableDefault)
        Me.grpViewable.Controls.Add(Me.cboViewablePlotStyleTable)
        Me.grpViewable.Controls.Add(Me.lblViewablePlotStyleTable)
        Me.grpViewable.Controls.Add(Me.chkViewableUsePageSetup)
        Me.grpViewable.Controls.Add(Me.cboViewablePlotter)
        Me.grpViewable.Controls.Add(Me.lblViewablePlotter)
        Me.grpViewable.Location = New System.Drawing.Point(16, 128)
        Me.grpViewable.Name = "grpViewable"
        Me.grpViewable.Size = New System.Drawing.Size(392, 89)
        Me.grpViewable.TabIndex = 9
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
        Me.cboViewablePlotStyleTable.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.cboViewablePlotStyleTable.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboViewablePlotStyleTable.Location = New System.Drawing.Point(112, 40)
        Me.cboViewablePlotStyleTable.Name = "cboViewablePlotStyleTable"
        Me.cboViewablePlotStyleTable.Size = New System.Drawing.Size(264, 21)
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
        Me.cboViewablePlotter.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.cboViewablePlotter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboViewablePlotter.Location = New System.Drawing.Point(112, 16)
        Me.cboViewablePlotter.Name = "cboViewablePlotter"
        Me.cboViewablePlotter.Size = New System.Drawing.Size(264, 21)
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
        Me.grpPrintable.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.grpPrintable.Controls.Add(Me.chkPrintableDefault)
        Me.grpPrintable.Controls.Add(Me.cboPrintablePlotStyleTable)
        Me.grpPrintable.Controls.Add(Me.lblPrintablePlotStyleTable)
        Me.grpPrintable.Controls.Add(Me.chkPrintableUsePageSetup)
        Me.grpPrintable.Controls.Add(Me.cboPrintablePlotter)
        Me.grpPrintable.Controls.Add(Me.lblPrintablePlotter)
        Me.grpPrintable.Location = New System.Drawing.Point(16, 32)
        Me.grpPrintable.Name = "grpPrintable"
        Me.grpPrintable.Size = New System.Drawing.Size(392, 89)
        Me.grpPrintable.TabIndex = 8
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
        Me.cboPrintablePlotStyleTable.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.cboPrintablePlotStyleTable.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPrintablePlotStyleTable.Location = New System.Drawing.Point(112, 40)
        Me.cboPrintablePlotStyleTable.Name = "cboPrintablePlotStyleTable"
        Me.cboPrintablePlotStyleTable.Size = New System.Drawing.Size(264, 21)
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
        Me.cboPrintablePlotter.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.cboPrintablePlotter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPrintablePlotter.Location = New System.Drawing.Point(112, 16)
        Me.cboPrintablePlotter.Name = "cboPrintablePlotter"
        Me.cboPrintablePlotter.Size = New System.Drawing.Size(264, 21)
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
        Me.tabXrefDefaults.Size = New System.Drawing.Size(420, 422)
        Me.tabXrefDefaults.TabIndex = 1
        Me.tabXrefDefaults.Text = " xRef Defaults "
        '
        'grpOLE
        '
        Me.grpOLE.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.grpOLE.Controls.Add(Me.rdoOLENone)
        Me.grpOLE.Controls.Add(Me.btnOLE)
        Me.grpOLE.Controls.Add(Me.txtOLE)
        Me.grpOLE.Controls.Add(Me.rdoOLEProject)
        Me.grpOLE.Controls.Add(Me.rdoOLELocal)
        Me.grpOLE.Location = New System.Drawing.Point(8, 328)
        Me.grpOLE.Name = "grpOLE"
        Me.grpOLE.Size = New System.Drawing.Size(400, 72)
        Me.grpOLE.TabIndex = 10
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
        Me.btnOLE.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.btnOLE.BackColor = System.Drawing.SystemColors.Control
        Me.btnOLE.ColorMode = PelnoRa.LANLARELButton.ColorModeEnum.Secondary
        Me.btnOLE.Enabled = False
        Me.btnOLE.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.btnOLE.Location = New System.Drawing.Point(368, 40)
        Me.btnOLE.Name = "btnOLE"
        Me.btnOLE.Size = New System.Drawing.Size(24, 21)
        Me.btnOLE.TabIndex = 5
        Me.btnOLE.Text = "..."
        Me.btnOLE.UseVisualStyleBackColor = False
        '
        'txtOLE
        '
        Me.txtOLE.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.txtOLE.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtOLE.Location = New System.Drawing.Point(104, 40)
        Me.txtOLE.Name = "txtOLE"
        Me.txtOLE.ReadOnly = True
        Me.txtOLE.Size = New System.Drawing.Size(256, 20)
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
        Me.grpDWG.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.grpDWG.Controls.Add(Me.rdoDWGNone)
        Me.grpDWG.Controls.Add(Me.btnDWG)
        Me.grpDWG.Controls.Add(Me.txtDWG)
        Me.grpDWG.Controls.Add(Me.rdoDWGProject)
        Me.grpDWG.Controls.Add(Me.rdoDWGLocal)
        Me.grpDWG.Location = New System.Drawing.Point(8, 232)
        Me.grpDWG.Name = "grpDWG"
        Me.grpDWG.Size = New System.Drawing.Size(400, 72)
        Me.grpDWG.TabIndex = 9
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
        Me.btnDWG.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.btnDWG.BackColor = System.Drawing.SystemColors.Control
        Me.btnDWG.ColorMode = PelnoRa.LANLARELButton.ColorModeEnum.Secondary
        Me.btnDWG.Enabled = False
        Me.btnDWG.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.btnDWG.Location = New System.Drawing.Point(368, 40)
        Me.btnDWG.Name = "btnDWG"
        Me.btnDWG.Size = New System.Drawing.Size(24, 21)
        Me.btnDWG.TabIndex = 5
        Me.btnDWG.Text = "..."
        Me.btnDWG.UseVisualStyleBackColor = False
        '
        'txtDWG
        '
        Me.txtDWG.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.txtDWG.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtDWG.Location = New System.Drawing.Point(104, 40)
        Me.txtDWG.Name = "txtDWG"
        Me.txtDWG.ReadOnly = True
        Me.txtDWG.Size = New System.Drawing.Size(256, 20)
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
        Me.grpPlotStyle.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.grpPlotStyle.Controls.Add(Me.rdoPlotStyleNone)
        Me.grpPlotStyle.Controls.Add(Me.btnPlotStyle)
        Me.grpPlotStyle.Controls.Add(Me.txtPlotStyle)
        Me.grpPlotStyle.Controls.Add(Me.rdoPlotStyleProject)
        Me.grpPlotStyle.Controls.Add(Me.rdoPlotStyleLocal)
        Me.grpPlotStyle.Location = New System.Drawing.Point(8, 136)
        Me.grpPlotStyle.Name = "grpPlotStyle"
        Me.grpPlotStyle.Size = New System.Drawing.Size(400, 72)
        Me.grpPlotStyle.TabIndex = 8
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
        Me.btnPlotStyle.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.btnPlotStyle.BackColor = System.Drawing.SystemColors.Control
        Me.btnPlotStyle.ColorMode = PelnoRa.LANLARELButton.ColorModeEnum.Secondary
        Me.btnPlotStyle.Enabled = False
        Me.btnPlotStyle.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.btnPlotStyle.Location = New System.Drawing.Point(368, 40)
        Me.btnPlotStyle.Name = "btnPlotStyle"
        Me.btnPlotStyle.Size = New System.Drawing.Size(24, 21)
        Me.btnPlotStyle.TabIndex = 5
        Me.btnPlotStyle.Text = "..."
        Me.btnPlotStyle.UseVisualStyleBackColor = False
        '
        'txtPlotStyle
        '
        Me.txtPlotStyle.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.txtPlotStyle.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtPlotStyle.Location = New System.Drawing.Point(104, 40)
        Me.txtPlotStyle.Name = "txtPlotStyle"
        Me.txtPlotStyle.ReadOnly = True
        Me.txtPlotStyle.Size = New System.Drawing.Size(256, 20)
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
        Me.lblXref.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.lblXref.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblXref.Location = New System.Drawing.Point(16, 16)
        Me.lblXref.Name = "lblXref"
        Me.lblXref.Size = New System.Drawing.Size(392, 16)
        Me.lblXref.TabIndex = 7
        Me.lblXref.Text = "xRef Defaults for New Documents"
        Me.lblXref.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'grpFont
        '
        Me.grpFont.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.grpFont.Controls.Add(Me.rdoFontNone)
        Me.grpFont.Controls.Add(Me.btnFont)
        Me.grpFont.Controls.Add(Me.txtFont)
        Me.grpFont.Controls.Add(Me.rdoFontProject)
        Me.grpFont.Controls.Add(Me.rdoFontLocal)
        Me.grpFont.Location = New System.Drawing.Point(8, 40)
        Me.grpFont.Name = "grpFont"
        Me.grpFont.Size = New System.Drawing.Size(400, 72)
        Me.grpFont.TabIndex = 6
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
        Me.btnFont.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.btnFont.BackColor = System.Drawing.SystemColors.Control
        Me.btnFont.ColorMode = PelnoRa.LANLARELButton.ColorModeEnum.Secondary
        Me.btnFont.Enabled = False
        Me.btnFont.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.btnFont.Location = New System.Drawing.Point(368, 40)
        Me.btnFont.Name = "btnFont"
        Me.btnFont.Size = New System.Drawing.Size(24, 21)
        Me.btnFont.TabIndex = 5
        Me.btnFont.Text = "..."
        Me.btnFont.UseVisualStyleBackColor = False
        '
        'txtFont
        '
        Me.txtFont.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.txtFont.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtFont.Location = New System.Drawing.Point(104, 40)
        Me.txtFont.Name = "txtFont"
        Me.txtFont.ReadOnly = True
        Me.txtFont.Size = New System.Drawing.Size(256, 20)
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
        Me.tabBlocks.Size = New System.Drawing.Size(420, 422)
        Me.tabBlocks.TabIndex = 4
        Me.tabBlocks.Text = "Blocks"
        '
        'btnRemove
        '
        Me.btnRemove.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.btnRemove.BackColor = System.Drawing.SystemColors.Control
        Me.btnRemove.ColorMode = PelnoRa.LANLARELButton.ColorModeEnum.Secondary
        Me.btnRemove.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.btnRemove.Location = New System.Drawing.Point(312, 192)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(90, 21)
        Me.btnRemove.TabIndex = 13
        Me.btnRemove.Text = "Remove"
        Me.btnRemove.UseVisualStyleBackColor = False
        '
        'btnAdd
        '
        Me.btnAdd.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.btnAdd.BackColor = System.Drawing.SystemColors.Control
        Me.btnAdd.ColorMode = PelnoRa.LANLARELButton.ColorModeEnum.Secondary
        Me.btnAdd.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.btnAdd.Location = New System.Drawing.Point(312, 152)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(90, 21)
        Me.btnAdd.TabIndex = 12
        Me.btnAdd.Text = "Add"
        Me.btnAdd.UseVisualStyleBackColor = False
        '
        'lstBlocks
        '
        Me.lstBlocks.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.lstBlocks.Location = New System.Drawing.Point(16, 136)
        Me.lstBlocks.Name = "lstBlocks"
        Me.lstBlocks.Size = New System.Drawing.Size(272, 264)
        Me.lstBlocks.TabIndex = 11
        '
        'txtBlocks
        '
        Me.txtBlocks.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.txtBlocks.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtBlocks.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBlocks.Location = New System.Drawing.Point(16, 64)
        Me.txtBlocks.Multiline = True
        Me.txtBlocks.Name = "txtBlocks"
        Me.txtBlocks.ReadOnly = True
        Me.txtBlocks.Size = New System.Drawing.Size(384, 56)
        Me.txtBlocks.TabIndex = 10
        Me.txtBlocks.Text = "This list will determine which blocks are used by AutoCAD" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "to extract LANLAREL attributes." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Make sure all desired blocks are listed."
        '
        'lblBlocks
        '
        Me.lblBlocks.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.lblBlocks.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBlocks.Location = New System.Drawing.Point(16, 16)
        Me.lblBlocks.Name = "lblBlocks"
        Me.lblBlocks.Size = New System.Drawing.Size(392, 16)
        Me.lblBlocks.TabIndex = 9
        Me.lblBlocks.Text = "Attribute Blocks"
        Me.lblBlocks.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tabPreferences
        '
        Me.tabPreferences.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tabPreferences.Controls.Add(Me.lblMenu)
        Me.tabPreferences.Controls.Add(Me.cmbMenu)
        Me.tabPreferences.Controls.Add(Me.chkShowPreviewOnPublish)
        Me.tabPreferences.Controls.Add(Me.lblDefaultStatus)
        Me.tabPreferences.Controls.Add(Me.cmbDefaultStatus)
        Me.tabPreferences.Controls.Add(Me.chkApplyDefaultsDiscardCurrentPlotSettings)
        Me.tabPreferences.Controls.Add(Me.chkApplyDefaultsDiscardCurrentRegion)
        Me.tabPreferences.Controls.Add(Me.lblPreferences)
        Me.tabPreferences.Controls.Add(Me.chkAlwaysSelectWindowOnAddSheet)
        Me.tabPreferences.Location = New System.Drawing.Point(4, 22)
        Me.tabPreferences.Name = "tabPreferences"
        Me.tabPreferences.Size = New System.Drawing.Size(420, 422)
        Me.tabPreferences.TabIndex = 2
        Me.tabPreferences.Text = " Preferences "
        '
        'lblMenu
        '
        Me.lblMenu.Location = New System.Drawing.Point(16, 85)
        Me.lblMenu.Name = "lblMenu"
        Me.lblMenu.Size = New System.Drawing.Size(168, 23)
        Me.lblMenu.TabIndex = 14
        Me.lblMenu.Text = "Integrated Menu"
        '
        'cmbMenu
        '
        Me.cmbMenu.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.cmbMenu.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMenu.Location = New System.Drawing.Point(184, 80)
        Me.cmbMenu.Name = "cmbMenu"
        Me.cmbMenu.Size = New System.Drawing.Size(224, 21)
        Me.cmbMenu.TabIndex = 13
        '
        'chkShowPreviewOnPublish
        '
        Me.chkShowPreviewOnPublish.Location = New System.Drawing.Point(16, 120)
        Me.chkShowPreviewOnPublish.Name = "chkShowPreviewOnPublish"
        Me.chkShowPreviewOnPublish.Size = New System.Drawing.Size(240, 24)
        Me.chkShowPreviewOnPublish.TabIndex = 1
        Me.chkShowPreviewOnPublish.Text = "Show preview on Publish"
        '
        'lblDefaultStatus
        '
        Me.lblDefaultStatus.Location = New System.Drawing.Point(16, 53)
        Me.lblDefaultStatus.Name = "lblDefaultStatus"
        Me.lblDefaultStatus.Size = New System.Drawing.Size(168, 23)
        Me.lblDefaultStatus.TabIndex = 12
        Me.lblDefaultStatus.Text = "Default Check-In Status"
        '
        'cmbDefaultStatus
        '
        Me.cmbDefaultStatus.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.cmbDefaultStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDefaultStatus.Location = New System.Drawing.Point(184, 48)
        Me.cmbDefaultStatus.Name = "cmbDefaultStatus"
        Me.cmbDefaultStatus.Size = New System.Drawing.Size(224, 21)
        Me.cmbDefaultStatus.TabIndex = 0
        '
        'chkApplyDefaultsDiscardCurrentPlotSettings
        '
        Me.chkApplyDefaultsDiscardCurrentPlotSettings.Location = New System.Drawing.Point(16, 216)
        Me.chkApplyDefaultsDiscardCurrentPlotSettings.Name = "chkApplyDefaultsDiscardCurrentPlotSettings"
        Me.chkApplyDefaultsDiscardCurrentPlotSettings.Size = New System.Drawing.Size(352, 24)
        Me.chkApplyDefaultsDiscardCurrentPlotSettings.TabIndex = 4
        Me.chkApplyDefaultsDiscardCurrentPlotSettings.Text = "Discard current plot settings while Applying Defaults"
        '
        'chkApplyDefaultsDiscardCurrentRegion
        '
        Me.chkApplyDefaultsDiscardCurrentRegion.Location = New System.Drawing.Point(16, 184)
        Me.chkApplyDefaultsDiscardCurrentRegion.Name = "chkApplyDefaultsDiscardCurrentRegion"
        Me.chkApplyDefaultsDiscardCurrentRegion.Size = New System.Drawing.Size(352, 24)
        Me.chkApplyDefaultsDiscardCurrentRegion.TabIndex = 3
        Me.chkApplyDefaultsDiscardCurrentRegion.Text = "Discard current region settings while Applying Defaults"
        '
        'lblPreferences
        '
        Me.lblPreferences.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.lblPreferences.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPreferences.Location = New System.Drawing.Point(16, 16)
        Me.lblPreferences.Name = "lblPreferences"
        Me.lblPreferences.Size = New System.Drawing.Size(392, 16)
        Me.lblPreferences.TabIndex = 8
        Me.lblPreferences.Text = "AutoCAD Preferences"
        Me.lblPreferences.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkAlwaysSelectWindowOnAddSheet
        '
        Me.chkAlwaysSelectWindowOnAddSheet.Location = New System.Drawing.Point(16, 152)
        Me.chkAlwaysSelectWindowOnAddSheet.Name = "chkAlwaysSelectWindowOnAddSheet"
        Me.chkAlwaysSelectWindowOnAddSheet.Size = New System.Drawing.Size(240, 24)
        Me.chkAlwaysSelectWindowOnAddSheet.TabIndex = 2
        Me.chkAlwaysSelectWindowOnAddSheet.Text = "Always select window on Add Sheet"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.ColorMode = PelnoRa.LANLARELButton.ColorModeEnum.Secondary
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.btnCancel.Location = New System.Drawing.Point(344, 464)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 21)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.btnOK.BackColor = System.Drawing.SystemColors.Control
        Me.btnOK.ColorMode = PelnoRa.LANLARELButton.ColorModeEnum.Primary
        Me.btnOK.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.btnOK.Location = New System.Drawing.Point(240, 464)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(90, 21)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'frmManageDefaults
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(448, 494)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.tabManageDefaults)
        Me.Name = "frmManageDefaults"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Manage Design Tool Defaults & Preferences"
        Me.tabManageDefaults.ResumeLayout(False)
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
        Me.tabPreferences.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
