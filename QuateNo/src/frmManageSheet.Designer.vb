<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmManageSheet
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents btnCancel As PelnoRa.LANLARELButton
    Friend WithEvents btnOK As PelnoRa.LANLARELButton

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    Me.btnCancel = New PelnoRa.LANLARELButton
    Me.btnOK = New PelnoRa.LANLARELButton
    Me.tabManageSheet = New PelnoRa.LANLARELTabControl
    Me.tabLocation = New System.Windows.Forms.TabPage
    Me.txtDesignName = New System.Windows.Forms.TextBox
    Me.lblDesignName = New System.Windows.Forms.Label
    Me.cboLayoutModelTab = New System.Windows.Forms.ComboBox
    Me.lblLayoutModelTab = New System.Windows.Forms.Label
    Me.txtSheetDescription = New System.Windows.Forms.TextBox
    Me.lblSheetDescription = New System.Windows.Forms.Label
    Me.txtSheetNumber = New System.Windows.Forms.TextBox
    Me.lblSheetNumber = New System.Windows.Forms.Label
    Me.grpSheetArea = New System.Windows.Forms.GroupBox
    Me.Label4 = New System.Windows.Forms.Label
    Me.txtTopRightY = New System.Windows.Forms.TextBox
    Me.txtTopRightX = New System.Windows.Forms.TextBox
    Me.Label3 = New System.Windows.Forms.Label
    Me.txtBottomLeftY = New System.Windows.Forms.TextBox
    Me.txtBottomLeftX = New System.Windows.Forms.TextBox
    Me.lblTopRight = New System.Windows.Forms.Label
    Me.lblBottomLeft = New System.Windows.Forms.Label
    Me.btnWindow = New PelnoRa.LANLARELButton
    Me.rdoPageSetup = New System.Windows.Forms.RadioButton
    Me.rdoWindow = New System.Windows.Forms.RadioButton
    Me.rdoExtents = New System.Windows.Forms.RadioButton
    Me.rdoLayoutLimits = New System.Windows.Forms.RadioButton
    Me.txtRootFile = New System.Windows.Forms.TextBox
    Me.lblRootFile = New System.Windows.Forms.Label
    Me.tabPlotDetails = New System.Windows.Forms.TabPage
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
    Me.btnImportDefaults = New PelnoRa.LANLARELButton
    Me.tabManageSheet.SuspendLayout()
    Me.tabLocation.SuspendLayout()
    Me.grpSheetArea.SuspendLayout()
    Me.tabPlotDetails.SuspendLayout()
    Me.grpViewableColor.SuspendLayout()
    Me.grpPrintableColor.SuspendLayout()
    Me.grpViewable.SuspendLayout()
    Me.grpPrintable.SuspendLayout()
    Me.SuspendLayout()
    '
    'btnCancel
    '
    Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
    Me.btnCancel.ColorMode = PelnoRa.LANLARELButton.ColorModeEnum.Control
    Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.btnCancel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
    Me.btnCancel.Location = New System.Drawing.Point(344, 464)
    Me.btnCancel.Name = "btnCancel"
    Me.btnCancel.Size = New System.Drawing.Size(90, 21)
    Me.btnCancel.TabIndex = 2
    Me.btnCancel.Text = "Cancel"
    '
    'btnOK
    '
    Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnOK.BackColor = System.Drawing.SystemColors.Control
    Me.btnOK.ColorMode = PelnoRa.LANLARELButton.ColorModeEnum.Highlightable
    Me.btnOK.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
    Me.btnOK.Location = New System.Drawing.Point(240, 464)
    Me.btnOK.Name = "btnOK"
    Me.btnOK.Size = New System.Drawing.Size(90, 21)
    Me.btnOK.TabIndex = 1
    Me.btnOK.Text = "OK"
    '
    'tabManageSheet
    '
    Me.tabManageSheet.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.tabManageSheet.Controls.Add(Me.tabLocation)
    Me.tabManageSheet.Controls.Add(Me.tabPlotDetails)
    Me.tabManageSheet.LANLARELBackColor = System.Drawing.SystemColors.Control
    Me.tabManageSheet.DrawMode = System.Windows.Forms.TabDrawMode.OwnerDrawFixed
    Me.tabManageSheet.Location = New System.Drawing.Point(8, 8)
    Me.tabManageSheet.Name = "tabManageSheet"
    Me.tabManageSheet.SelectedIndex = 0
    Me.tabManageSheet.Size = New System.Drawing.Size(428, 448)
    Me.tabManageSheet.TabIndex = 0
    '
    'tabLocation
    '
    Me.tabLocation.BackColor = System.Drawing.Color.WhiteSmoke
    Me.tabLocation.Controls.Add(Me.txtDesignName)
    Me.tabLocation.Controls.Add(Me.lblDesignName)
    Me.tabLocation.Controls.Add(Me.cboLayoutModelTab)
    Me.tabLocation.Controls.Add(Me.lblLayoutModelTab)
    Me.tabLocation.Controls.Add(Me.txtSheetDescription)
    Me.tabLocation.Controls.Add(Me.lblSheetDescription)
    Me.tabLocation.Controls.Add(Me.txtSheetNumber)
    Me.tabLocation.Controls.Add(Me.lblSheetNumber)
    Me.tabLocation.Controls.Add(Me.grpSheetArea)
    Me.tabLocation.Controls.Add(Me.txtRootFile)
    Me.tabLocation.Controls.Add(Me.lblRootFile)
    Me.tabLocation.Location = New System.Drawing.Point(4, 22)
    Me.tabLocation.Name = "tabLocation"
    Me.tabLocation.Size = New System.Drawing.Size(420, 422)
    Me.tabLocation.TabIndex = 0
    Me.tabLocation.Text = " Location "
    '
    'txtDesignName
    '
    Me.txtDesignName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.txtDesignName.BackColor = System.Drawing.Color.WhiteSmoke
    Me.txtDesignName.Location = New System.Drawing.Point(120, 24)
    Me.txtDesignName.Name = "txtDesignName"
    Me.txtDesignName.ReadOnly = True
    Me.txtDesignName.Size = New System.Drawing.Size(288, 20)
    Me.txtDesignName.TabIndex = 12
    Me.txtDesignName.TabStop = False
    Me.txtDesignName.Text = ""
    '
    'lblDesignName
    '
    Me.lblDesignName.AutoSize = True
    Me.lblDesignName.Location = New System.Drawing.Point(8, 29)
    Me.lblDesignName.Name = "lblDesignName"
    Me.lblDesignName.Size = New System.Drawing.Size(66, 16)
    Me.lblDesignName.TabIndex = 11
    Me.lblDesignName.Text = "Item Name :"
    '
    'cboLayoutModelTab
    '
    Me.cboLayoutModelTab.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.cboLayoutModelTab.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cboLayoutModelTab.Location = New System.Drawing.Point(120, 88)
    Me.cboLayoutModelTab.Name = "cboLayoutModelTab"
    Me.cboLayoutModelTab.Size = New System.Drawing.Size(288, 21)
    Me.cboLayoutModelTab.Sorted = True
    Me.cboLayoutModelTab.TabIndex = 0
    '
    'lblLayoutModelTab
    '
    Me.lblLayoutModelTab.AutoSize = True
    Me.lblLayoutModelTab.Location = New System.Drawing.Point(8, 93)
    Me.lblLayoutModelTab.Name = "lblLayoutModelTab"
    Me.lblLayoutModelTab.Size = New System.Drawing.Size(107, 16)
    Me.lblLayoutModelTab.TabIndex = 10
    Me.lblLayoutModelTab.Text = "Layout / Model Tab :"
    '
    'txtSheetDescription
    '
    Me.txtSheetDescription.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.txtSheetDescription.Location = New System.Drawing.Point(120, 152)
    Me.txtSheetDescription.Name = "txtSheetDescription"
    Me.txtSheetDescription.Size = New System.Drawing.Size(288, 20)
    Me.txtSheetDescription.TabIndex = 2
    Me.txtSheetDescription.Text = ""
    '
    'lblSheetDescription
    '
    Me.lblSheetDescription.AutoSize = True
    Me.lblSheetDescription.Location = New System.Drawing.Point(8, 157)
    Me.lblSheetDescription.Name = "lblSheetDescription"
    Me.lblSheetDescription.TabIndex = 9
    Me.lblSheetDescription.Text = "Sheet Description :"
    '
    'txtSheetNumber
    '
    Me.txtSheetNumber.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.txtSheetNumber.Location = New System.Drawing.Point(120, 120)
    Me.txtSheetNumber.Name = "txtSheetNumber"
    Me.txtSheetNumber.Size = New System.Drawing.Size(288, 20)
    Me.txtSheetNumber.TabIndex = 1
    Me.txtSheetNumber.Text = ""
    '
    'lblSheetNumber
    '
    Me.lblSheetNumber.AutoSize = True
    Me.lblSheetNumber.Location = New System.Drawing.Point(8, 125)
    Me.lblSheetNumber.Name = "lblSheetNumber"
    Me.lblSheetNumber.Size = New System.Drawing.Size(83, 16)
    Me.lblSheetNumber.TabIndex = 7
    Me.lblSheetNumber.Text = "Sheet Number :"
    '
    'grpSheetArea
    '
    Me.grpSheetArea.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.grpSheetArea.Controls.Add(Me.Label4)
    Me.grpSheetArea.Controls.Add(Me.txtTopRightY)
    Me.grpSheetArea.Controls.Add(Me.txtTopRightX)
    Me.grpSheetArea.Controls.Add(Me.Label3)
    Me.grpSheetArea.Controls.Add(Me.txtBottomLeftY)
    Me.grpSheetArea.Controls.Add(Me.txtBottomLeftX)
    Me.grpSheetArea.Controls.Add(Me.lblTopRight)
    Me.grpSheetArea.Controls.Add(Me.lblBottomLeft)
    Me.grpSheetArea.Controls.Add(Me.btnWindow)
    Me.grpSheetArea.Controls.Add(Me.rdoPageSetup)
    Me.grpSheetArea.Controls.Add(Me.rdoWindow)
    Me.grpSheetArea.Controls.Add(Me.rdoExtents)
    Me.grpSheetArea.Controls.Add(Me.rdoLayoutLimits)
    Me.grpSheetArea.Location = New System.Drawing.Point(8, 200)
    Me.grpSheetArea.Name = "grpSheetArea"
    Me.grpSheetArea.Size = New System.Drawing.Size(400, 208)
    Me.grpSheetArea.TabIndex = 6
    Me.grpSheetArea.TabStop = False
    Me.grpSheetArea.Text = "Sheet Area"
    '
    'Label4
    '
    Me.Label4.AutoSize = True
    Me.Label4.Location = New System.Drawing.Point(240, 184)
    Me.Label4.Name = "Label4"
    Me.Label4.Size = New System.Drawing.Size(7, 16)
    Me.Label4.TabIndex = 12
    Me.Label4.Text = ","
    '
    'txtTopRightY
    '
    Me.txtTopRightY.Location = New System.Drawing.Point(256, 176)
    Me.txtTopRightY.Name = "txtTopRightY"
    Me.txtTopRightY.Size = New System.Drawing.Size(88, 20)
    Me.txtTopRightY.TabIndex = 11
    Me.txtTopRightY.Text = ""
    Me.txtTopRightY.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    '
    'txtTopRightX
    '
    Me.txtTopRightX.Location = New System.Drawing.Point(144, 176)
    Me.txtTopRightX.Name = "txtTopRightX"
    Me.txtTopRightX.Size = New System.Drawing.Size(88, 20)
    Me.txtTopRightX.TabIndex = 10
    Me.txtTopRightX.Text = ""
    Me.txtTopRightX.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    '
    'Label3
    '
    Me.Label3.AutoSize = True
    Me.Label3.Location = New System.Drawing.Point(240, 160)
    Me.Label3.Name = "Label3"
    Me.Label3.Size = New System.Drawing.Size(7, 16)
    Me.Label3.TabIndex = 9
    Me.Label3.Text = ","
    '
    'txtBottomLeftY
    '
    Me.txtBottomLeftY.Location = New System.Drawing.Point(256, 152)
    Me.txtBottomLeftY.Name = "txtBottomLeftY"
    Me.txtBottomLeftY.Size = New System.Drawing.Size(88, 20)
    Me.txtBottomLeftY.TabIndex = 8
    Me.txtBottomLeftY.Text = ""
    Me.txtBottomLeftY.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    '
    'txtBottomLeftX
    '
    Me.txtBottomLeftX.Location = New System.Drawing.Point(144, 152)
    Me.txtBottomLeftX.Name = "txtBottomLeftX"
    Me.txtBottomLeftX.Size = New System.Drawing.Size(88, 20)
    Me.txtBottomLeftX.TabIndex = 7
    Me.txtBottomLeftX.Text = ""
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
    Me.btnWindow.ColorMode = PelnoRa.LANLARELButton.ColorModeEnum.Control
    Me.btnWindow.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
    Me.btnWindow.Location = New System.Drawing.Point(168, 120)
    Me.btnWindow.Name = "btnWindow"
    Me.btnWindow.Size = New System.Drawing.Size(176, 21)
    Me.btnWindow.TabIndex = 4
    Me.btnWindow.Text = "Use Current Zoom Region"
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
    'txtRootFile
    '
    Me.txtRootFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.txtRootFile.BackColor = System.Drawing.Color.WhiteSmoke
    Me.txtRootFile.Location = New System.Drawing.Point(120, 56)
    Me.txtRootFile.Name = "txtRootFile"
    Me.txtRootFile.ReadOnly = True
    Me.txtRootFile.Size = New System.Drawing.Size(288, 20)
    Me.txtRootFile.TabIndex = 5
    Me.txtRootFile.TabStop = False
    Me.txtRootFile.Text = ""
    '
    'lblRootFile
    '
    Me.lblRootFile.AutoSize = True
    Me.lblRootFile.Location = New System.Drawing.Point(8, 61)
    Me.lblRootFile.Name = "lblRootFile"
    Me.lblRootFile.Size = New System.Drawing.Size(56, 16)
    Me.lblRootFile.TabIndex = 4
    Me.lblRootFile.Text = "Root File :"
    '
    'tabPlotDetails
    '
    Me.tabPlotDetails.BackColor = System.Drawing.Color.WhiteSmoke
    Me.tabPlotDetails.Controls.Add(Me.grpViewableColor)
    Me.tabPlotDetails.Controls.Add(Me.grpPrintableColor)
    Me.tabPlotDetails.Controls.Add(Me.grpViewable)
    Me.tabPlotDetails.Controls.Add(Me.grpPrintable)
    Me.tabPlotDetails.Location = New System.Drawing.Point(4, 22)
    Me.tabPlotDetails.Name = "tabPlotDetails"
    Me.tabPlotDetails.Size = New System.Drawing.Size(420, 422)
    Me.tabPlotDetails.TabIndex = 1
    Me.tabPlotDetails.Text = " Plot Details "
    '
    'grpViewableColor
    '
    Me.grpViewableColor.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.grpViewableColor.Controls.Add(Me.chkViewableDefaultColor)
    Me.grpViewableColor.Controls.Add(Me.cboViewablePlotStyleTableColor)
    Me.grpViewableColor.Controls.Add(Me.lblViewablePlotStyleTableColor)
    Me.grpViewableColor.Controls.Add(Me.chkViewableUsePageSetupColor)
    Me.grpViewableColor.Controls.Add(Me.cboViewablePlotterColor)
    Me.grpViewableColor.Controls.Add(Me.lblViewablePlotterColor)
    Me.grpViewableColor.Location = New System.Drawing.Point(10, 321)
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
    Me.cboViewablePlotStyleTableColor.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.cboViewablePlotStyleTableColor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cboViewablePlotStyleTableColor.Location = New System.Drawing.Point(112, 40)
    Me.cboViewablePlotStyleTableColor.Name = "cboViewablePlotStyleTableColor"
    Me.cboViewablePlotStyleTableColor.Size = New System.Drawing.Size(264, 20)
    Me.cboViewablePlotStyleTableColor.Sorted = True
    Me.cboViewablePlotStyleTableColor.TabIndex = 1
    '
    'lblViewablePlotStyleTableColor
    '
    Me.lblViewablePlotStyleTableColor.AutoSize = True
    Me.lblViewablePlotStyleTableColor.Location = New System.Drawing.Point(16, 45)
    Me.lblViewablePlotStyleTableColor.Name = "lblViewablePlotStyleTableColor"
    Me.lblViewablePlotStyleTableColor.Size = New System.Drawing.Size(83, 16)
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
    Me.cboViewablePlotterColor.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.cboViewablePlotterColor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cboViewablePlotterColor.Location = New System.Drawing.Point(112, 16)
    Me.cboViewablePlotterColor.Name = "cboViewablePlotterColor"
    Me.cboViewablePlotterColor.Size = New System.Drawing.Size(264, 20)
    Me.cboViewablePlotterColor.Sorted = True
    Me.cboViewablePlotterColor.TabIndex = 0
    '
    'lblViewablePlotterColor
    '
    Me.lblViewablePlotterColor.AutoSize = True
    Me.lblViewablePlotterColor.Location = New System.Drawing.Point(16, 21)
    Me.lblViewablePlotterColor.Name = "lblViewablePlotterColor"
    Me.lblViewablePlotterColor.Size = New System.Drawing.Size(61, 16)
    Me.lblViewablePlotterColor.TabIndex = 0
    Me.lblViewablePlotterColor.Text = "Plot Device"
    '
    'grpPrintableColor
    '
    Me.grpPrintableColor.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.grpPrintableColor.Controls.Add(Me.chkPrintableDefaultColor)
    Me.grpPrintableColor.Controls.Add(Me.cboPrintablePlotStyleTableColor)
    Me.grpPrintableColor.Controls.Add(Me.lblPrintablePlotStyleTableColor)
    Me.grpPrintableColor.Controls.Add(Me.chkPrintableUsePageSetupColor)
    Me.grpPrintableColor.Controls.Add(Me.cboPrintablePlotterColor)
    Me.grpPrintableColor.Controls.Add(Me.lblPrintablePlotterColor)
    Me.grpPrintableColor.Location = New System.Drawing.Point(10, 217)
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
    Me.cboPrintablePlotStyleTableColor.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.cboPrintablePlotStyleTableColor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cboPrintablePlotStyleTableColor.Location = New System.Drawing.Point(112, 40)
    Me.cboPrintablePlotStyleTableColor.Name = "cboPrintablePlotStyleTableColor"
    Me.cboPrintablePlotStyleTableColor.Size = New System.Drawing.Size(264, 20)
    Me.cboPrintablePlotStyleTableColor.Sorted = True
    Me.cboPrintablePlotStyleTableColor.TabIndex = 1
    '
    'lblPrintablePlotStyleTableColor
    '
    Me.lblPrintablePlotStyleTableColor.AutoSize = True
    Me.lblPrintablePlotStyleTableColor.Location = New System.Drawing.Point(16, 45)
    Me.lblPrintablePlotStyleTableColor.Name = "lblPrintablePlotStyleTableColor"
    Me.lblPrintablePlotStyleTableColor.Size = New System.Drawing.Size(83, 16)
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
    Me.cboPrintablePlotterColor.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.cboPrintablePlotterColor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cboPrintablePlotterColor.Location = New System.Drawing.Point(112, 16)
    Me.cboPrintablePlotterColor.Name = "cboPrintablePlotterColor"
    Me.cboPrintablePlotterColor.Size = New System.Drawing.Size(264, 20)
    Me.cboPrintablePlotterColor.Sorted = True
    Me.cboPrintablePlotterColor.TabIndex = 0
    '
    'lblPrintablePlotterColor
    '
    Me.lblPrintablePlotterColor.AutoSize = True
    Me.lblPrintablePlotterColor.Location = New System.Drawing.Point(16, 21)
    Me.lblPrintablePlotterColor.Name = "lblPrintablePlotterColor"
    Me.lblPrintablePlotterColor.Size = New System.Drawing.Size(61, 16)
    Me.lblPrintablePlotterColor.TabIndex = 0
    Me.lblPrintablePlotterColor.Text = "Plot Device"
    '
    'grpViewable
    '
    Me.grpViewable.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.grpViewable.Controls.Add(Me.chkViewableDefault)
    Me.grpViewable.Controls.Add(Me.cboViewablePlotStyleTable)
    Me.grpViewable.Controls.Add(Me.lblViewablePlotStyleTable)
    Me.grpViewable.Controls.Add(Me.chkViewableUsePageSetup)
    Me.grpViewable.Controls.Add(Me.cboViewablePlotter)
    Me.grpViewable.Controls.Add(Me.lblViewablePlotter)
    Me.grpViewable.Location = New System.Drawing.Point(10, 113)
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
    Me.cboViewablePlotStyleTable.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.cboViewablePlotStyleTable.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cboViewablePlotStyleTable.Location = New System.Drawing.Point(112, 40)
    Me.cboViewablePlotStyleTable.Name = "cboViewablePlotStyleTable"
    Me.cboViewablePlotStyleTable.Size = New System.Drawing.Size(264, 20)
    Me.cboViewablePlotStyleTable.Sorted = True
    Me.cboViewablePlotStyleTable.TabIndex = 1
    '
    'lblViewablePlotStyleTable
    '
    Me.lblViewablePlotStyleTable.AutoSize = True
    Me.lblViewablePlotStyleTable.Location = New System.Drawing.Point(16, 45)
    Me.lblViewablePlotStyleTable.Name = "lblViewablePlotStyleTable"
    Me.lblViewablePlotStyleTable.Size = New System.Drawing.Size(83, 16)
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
    Me.cboViewablePlotter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.cboViewablePlotter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cboViewablePlotter.Location = New System.Drawing.Point(112, 16)
    Me.cboViewablePlotter.Name = "cboViewablePlotter"
    Me.cboViewablePlotter.Size = New System.Drawing.Size(264, 20)
    Me.cboViewablePlotter.Sorted = True
    Me.cboViewablePlotter.TabIndex = 0
    '
    'lblViewablePlotter
    '
    Me.lblViewablePlotter.AutoSize = True
    Me.lblViewablePlotter.Location = New System.Drawing.Point(16, 21)
    Me.lblViewablePlotter.Name = "lblViewablePlotter"
    Me.lblViewablePlotter.Size = New System.Drawing.Size(61, 16)
    Me.lblViewablePlotter.TabIndex = 0
    Me.lblViewablePlotter.Text = "Plot Device"
    '
    'grpPrintable
    '
    Me.grpPrintable.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.grpPrintable.Controls.Add(Me.chkPrintableDefault)
    Me.grpPrintable.Controls.Add(Me.cboPrintablePlotStyleTable)
    Me.grpPrintable.Controls.Add(Me.lblPrintablePlotStyleTable)
    Me.grpPrintable.Controls.Add(Me.chkPrintableUsePageSetup)
    Me.grpPrintable.Controls.Add(Me.cboPrintablePlotter)
    Me.grpPrintable.Controls.Add(Me.lblPrintablePlotter)
    Me.grpPrintable.Location = New System.Drawing.Point(10, 9)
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
    Me.cboPrintablePlotStyleTable.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.cboPrintablePlotStyleTable.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cboPrintablePlotStyleTable.Location = New System.Drawing.Point(112, 40)
    Me.cboPrintablePlotStyleTable.Name = "cboPrintablePlotStyleTable"
    Me.cboPrintablePlotStyleTable.Size = New System.Drawing.Size(264, 20)
    Me.cboPrintablePlotStyleTable.Sorted = True
    Me.cboPrintablePlotStyleTable.TabIndex = 1
    '
    'lblPrintablePlotStyleTable
    '
    Me.lblPrintablePlotStyleTable.AutoSize = True
    Me.lblPrintablePlotStyleTable.Location = New System.Drawing.Point(16, 45)
    Me.lblPrintablePlotStyleTable.Name = "lblPrintablePlotStyleTable"
    Me.lblPrintablePlotStyleTable.Size = New System.Drawing.Size(83, 16)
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
    Me.cboPrintablePlotter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.cboPrintablePlotter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cboPrintablePlotter.Location = New System.Drawing.Point(112, 16)
    Me.cboPrintablePlotter.Name = "cboPrintablePlotter"
    Me.cboPrintablePlotter.Size = New System.Drawing.Size(264, 20)
    Me.cboPrintablePlotter.Sorted = True
    Me.cboPrintablePlotter.TabIndex = 0
    '
    'lblPrintablePlotter
    '
    Me.lblPrintablePlotter.AutoSize = True
    Me.lblPrintablePlotter.Location = New System.Drawing.Point(16, 21)
    Me.lblPrintablePlotter.Name = "lblPrintablePlotter"
    Me.lblPrintablePlotter.Size = New System.Drawing.Size(61, 16)
    Me.lblPrintablePlotter.TabIndex = 0
    Me.lblPrintablePlotter.Text = "Plot Device"
    '
    'btnImportDefaults
    '
    Me.btnImportDefaults.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.btnImportDefaults.BackColor = System.Drawing.SystemColors.Control
    Me.btnImportDefaults.ColorMode = PelnoRa.LANLARELButton.ColorModeEnum.Control
    Me.btnImportDefaults.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
    Me.btnImportDefaults.Location = New System.Drawing.Point(16, 464)
    Me.btnImportDefaults.Name = "btnImportDefaults"
    Me.btnImportDefaults.Size = New System.Drawing.Size(128, 21)
    Me.btnImportDefaults.TabIndex = 4
    Me.btnImportDefaults.TabStop = False
    Me.btnImportDefaults.Text = "Import Defaults"
    '
    'frmManageSheet
    '
    Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
    Me.BackColor = System.Drawing.Color.WhiteSmoke
    Me.CancelButton = Me.btnCancel
    Me.ClientSize = New System.Drawing.Size(448, 494)
    Me.ControlBox = False
    Me.Controls.Add(Me.btnImportDefaults)
    Me.Controls.Add(Me.tabManageSheet)
    Me.Controls.Add(Me.btnCancel)
    Me.Controls.Add(Me.btnOK)
    Me.Name = "frmManageSheet"
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = "Manage Sheet"
    Me.tabManageSheet.ResumeLayout(False)
    Me.tabLocation.ResumeLayout(False)
    Me.grpSheetArea.ResumeLayout(False)
    Me.tabPlotDetails.ResumeLayout(False)
    Me.grpViewableColor.ResumeLayout(False)
    Me.grpPrintableColor.ResumeLayout(False)
    Me.grpViewable.ResumeLayout(False)
    Me.grpPrintable.ResumeLayout(False)
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents tabLocation As System.Windows.Forms.TabPage
  Friend WithEvents lblRootFile As System.Windows.Forms.Label
  Friend WithEvents txtRootFile As System.Windows.Forms.TextBox
  Friend WithEvents grpSheetArea As System.Windows.Forms.GroupBox
  Friend WithEvents txtSheetNumber As System.Windows.Forms.TextBox
  Friend WithEvents lblSheetNumber As System.Windows.Forms.Label
  Friend WithEvents txtSheetDescription As System.Windows.Forms.TextBox
  Friend WithEvents lblSheetDescription As System.Windows.Forms.Label
  Friend WithEvents rdoExtents As System.Windows.Forms.RadioButton
  Friend WithEvents tabPlotDetails As System.Windows.Forms.TabPage
  Friend WithEvents rdoPageSetup As System.Windows.Forms.RadioButton
  Friend WithEvents rdoLayoutLimits As System.Windows.Forms.RadioButton
  Friend WithEvents lblLayoutModelTab As System.Windows.Forms.Label
  Friend WithEvents cboLayoutModelTab As System.Windows.Forms.ComboBox
  Friend WithEvents rdoWindow As System.Windows.Forms.RadioButton
  Friend WithEvents btnWindow As PelnoRa.LANLARELButton
  Friend WithEvents tabManageSheet As PelnoRa.LANLARELTabControl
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
  Friend WithEvents cboPrintablePlotStyleTableColor As System.Windows.Forms.ComboBox
  Friend WithEvents lblBottomLeft As System.Windows.Forms.Label
  Friend WithEvents lblTopRight As System.Windows.Forms.Label
  Friend WithEvents txtBottomLeftX As System.Windows.Forms.TextBox
  Friend WithEvents txtBottomLeftY As System.Windows.Forms.TextBox
  Friend WithEvents Label3 As System.Windows.Forms.Label
  Friend WithEvents Label4 As System.Windows.Forms.Label
  Friend WithEvents txtTopRightY As System.Windows.Forms.TextBox
  Friend WithEvents txtTopRightX As System.Windows.Forms.TextBox
  Friend WithEvents txtDesignName As System.Windows.Forms.TextBox
  Friend WithEvents lblDesignName As System.Windows.Forms.Label
  Friend WithEvents btnImportDefaults As PelnoRa.LANLARELButton
End Class
