Option Strict On

''' <summary>
''' A modal-style settings dialog that edits the plot, block, status, menu, sheet-area and xref
''' defaults held in ParentClass.Settings.Defaults. On Load it runs FileOps.LoadDefaultsXML, then
''' fills every control from those settings and from the plot device and plot style lists in
''' ParentClass.PassedObjects. OK writes every control back into the same settings object and then
''' calls FileOps.SaveDefaultsXML. Cancel only sets FormCancelled. Both buttons hide the form rather
''' than close it, so the caller can still read FormCancelled afterwards. ParentClass and DFPversion
''' must both be set before the form first loads, because Load and PopulateFrmManageDefaults read
''' them straight away.
''' </summary>
Friend Class frmManageDefaults
    Inherits System.Windows.Forms.Form

#Region "  Private Variables  "

    ''' <summary>
    ''' Backing field for ParentClass. Nearly every method goes through it to reach Settings,
    ''' PassedObjects, FileOps or SelectProjects, so a Nothing value fails at the first of these
    ''' calls, starting with Load.
    ''' </summary>
    Private oParent As TORVEDOR_AutoCAD

    ''' <summary>
    ''' Supplies the UI helpers used here: the embedded backdrop image, form position checking, the
    ''' input box and the alert dialogs.
    ''' </summary>
    Private Functions As New DFMcore.TORVEDOR_Functions
    Private Constants As New DFMcore.TORVEDOR_Constants
    Private ManifestConstants As New PelnoRa.DORVODOR_Proxy_Constants

    ''' <summary>
    ''' Only btnCancel_Click sets this to True. Nothing in this class sets it back to False, so it
    ''' stays True for the rest of this instance's life once Cancel is pressed.
    ''' </summary>
    Private bFormCancelled As Boolean = False
    ''' <summary>
    ''' When True, PopulateFrmManageDefaults removes two tabs and hides several controls, and
    ''' SaveFrmManageDefaults skips the sheet-area, xref and preference sections. It must be set
    ''' before Load to take effect on the layout.
    ''' </summary>
    Private bDFPversion As Boolean = False

#End Region

#Region "  Public Variables and Properties  "

    Public Property ParentClass() As TORVEDOR_AutoCAD
        Get
            Return oParent
        End Get
        Set(ByVal Value As TORVEDOR_AutoCAD)
            oParent = Value
        End Set
    End Property

    ''' <summary>
    ''' Read by the caller after the form hides. It is still False when the form was closed through
    ''' OK.
    ''' </summary>
    Public ReadOnly Property FormCancelled() As Boolean
        Get
            Return bFormCancelled
        End Get
    End Property

    Public Property DFPversion() As Boolean
        Get
            Return bDFPversion
        End Get
        Set(ByVal Value As Boolean)
            bDFPversion = Value
        End Set
    End Property

#End Region

#Region "  Private Methods  "

    ''' <summary>
    ''' Fills the controls in a fixed order. It applies the DFP layout changes, adds a placeholder
    ''' row to all eight plot combos, appends the device and style lists, selects each stored plot
    ''' setting by name, then sets checkboxes, blocks, status, menu and, in the full version only,
    ''' sheet-area, xref and preference controls.
    ''' </summary>
    Private Sub PopulateFrmManageDefaults()
        Dim i As Integer
        Dim oDataRow As TORVEDOR_PassedObjectsPlotRows
        ' One ToolTip is shared by all eight plot combos. A tip is set only on a combo whose
        ' stored name did not resolve, so the saved name stays visible while the placeholder is
        ' shown.
        Dim ttToolTip As New ToolTip

        Dim strPlotDevice As String
        Dim strPlotStyleTable As String
        Dim strRow As String

        ' The style-table combos and labels are only hidden, not removed. They are still filled
        ' here and still written by SaveFrmManageDefaults, so the DFP version saves their
        ' selections too. The four default checkboxes each move up 15 pixels.
        If bDFPversion Then
            lblPlotDefaults.Text = "Plot Defaults for Publishing"
            tabManageDefaults.TabPages.Remove(tabLocationDefaults)
            tabManageDefaults.TabPages.Remove(tabXrefDefaults)

            lblPrintablePlotStyleTable.Visible = False
            cboPrintablePlotStyleTable.Visible = False
            lblPrintablePlotStyleTableColor.Visible = False
            cboPrintablePlotStyleTableColor.Visible = False

            lblViewablePlotStyleTable.Visible = False
            cboViewablePlotStyleTable.Visible = False
            lblViewablePlotStyleTableColor.Visible = False
            cboViewablePlotStyleTableColor.Visible = False

            chkPrintableDefault.Top -= 15
            chkPrintableDefaultColor.Top -= 15
            chkViewableDefault.Top -= 15
            chkViewableDefaultColor.Top -= 15

            chkAlwaysSelectWindowOnAddSheet.Visible = False
            chkApplyDefaultsDiscardCurrentPlotSettings.Visible = False
            chkApplyDefaultsDiscardCurrentRegion.Visible = False

        End If

        ' The same placeholder object is added to all eight combos at index 0. Its FileName text
        ' is the exact string that the lookups below fall back to when a stored name resolves to
        ' an empty FileName.
        oDataRow = New TORVEDOR_PassedObjectsPlotRows
        oDataRow.FileName = " None Selected -or- Missing"
        oDataRow.FullPath = ""
        Me.cboPrintablePlotter.Items.Add(oDataRow)
        Me.cboViewablePlotter.Items.Add(oDataRow)
        Me.cboPrintablePlotterColor.Items.Add(oDataRow)
        Me.cboViewablePlotterColor.Items.Add(oDataRow)

        Me.cboPrintablePlotStyleTable.Items.Add(oDataRow)
        Me.cboViewablePlotStyleTable.Items.Add(oDataRow)
        Me.cboPrintablePlotStyleTableColor.Items.Add(oDataRow)
        Me.cboViewablePlotStyleTableColor.Items.Add(oDataRow)
        ' Only this local reference is cleared. The combos still hold the placeholder row.
        oDataRow = Nothing

        ' PlotDeviceList and PlotStyleList are read 1-based, from Row(1) to Row(Count). A Count of
        ' 0 leaves each combo holding only the placeholder.
        For i = 1 To ParentClass.PassedObjects.PlotDeviceList.Count
            Me.cboPrintablePlotter.Items.Add(ParentClass.PassedObjects.PlotDeviceList.Row(i))
            Me.cboViewablePlotter.Items.Add(ParentClass.PassedObjects.PlotDeviceList.Row(i))
            Me.cboPrintablePlotterColor.Items.Add(ParentClass.PassedObjects.PlotDeviceList.Row(i))
            Me.cboViewablePlotterColor.Items.Add(ParentClass.PassedObjects.PlotDeviceList.Row(i))
        Next
        For i = 1 To ParentClass.PassedObjects.PlotStyleList.Count
            Me.cboPrintablePlotStyleTable.Items.Add(ParentClass.PassedObjects.PlotStyleList.Row(i))
            Me.cboViewablePlotStyleTable.Items.Add(ParentClass.PassedObjects.PlotStyleList.Row(i))
            Me.cboPrintablePlotStyleTableColor.Items.Add(ParentClass.PassedObjects.PlotStyleList.Row(i))
            Me.cboViewablePlotStyleTableColor.Items.Add(ParentClass.PassedObjects.PlotStyleList.Row(i))
        Next

        ' The stored device name is resolved through PlotDeviceList.Item. An empty FileName is
        ' treated as not found: the placeholder is selected and the stored name goes into the
        ' tooltip. FindStringExact compares against each item's display text, so a match needs
        ' that text to equal FileName; -1 leaves the combo with no selection.
        strPlotDevice = ParentClass.PassedObjects.PlotDeviceList.Item(ParentClass.Settings.Defaults.PlotDefaults.Printable_Monochrome_PlotDevice).FileName
        If strPlotDevice = "" Then
            strPlotDevice = " None Selected -or- Missing"
            ttToolTip.SetToolTip(Me.cboPrintablePlotter, ParentClass.Settings.Defaults.PlotDefaults.Printable_Monochrome_PlotDevice)
        End If
        Me.cboPrintablePlotter.SelectedIndex = Me.cboPrintablePlotter.FindStringExact(strPlotDevice)

        ' Same resolve-or-placeholder pattern for the printable monochrome plot style table. The
        ' same pattern repeats below for the viewable monochrome and both colour device/style
        ' pairs.
        strPlotStyleTable = ParentClass.PassedObjects.PlotStyleList.Item(ParentClass.Settings.Defaults.PlotDefaults.Printable_Monochrome_PlotStyleTable).FileName
        If strPlotStyleTable = "" Then
            strPlotStyleTable = " None Selected -or- Missing"
            ttToolTip.SetToolTip(Me.cboPrintablePlotStyleTable, ParentClass.Settings.Defaults.PlotDefaults.Printable_Monochrome_PlotStyleTable)
        End If
        Me.cboPrintablePlotStyleTable.SelectedIndex = cboPrintablePlotStyleTable.FindStringExact(strPlotStyleTable)

        strPlotDevice = ParentClass.PassedObjects.PlotDeviceList.Item(ParentClass.Settings.Defaults.PlotDefaults.Viewable_Monochrome_PlotDevice).FileName
        If strPlotDevice = "" Then
            strPlotDevice = " None Selected -or- Missing"
            ttToolTip.SetToolTip(Me.cboViewablePlotter, ParentClass.Settings.Defaults.PlotDefaults.Viewable_Monochrome_PlotDevice)
        End If
        Me.cboViewablePlotter.SelectedIndex = cboViewablePlotter.FindStringExact(strPlotDevice)

        strPlotStyleTable = ParentClass.PassedObjects.PlotStyleList.Item(ParentClass.Settings.Defaults.PlotDefaults.Viewable_Monochrome_PlotStyleTable).FileName
        If strPlotStyleTable = "" Then
            strPlotStyleTable = " None Selected -or- Missing"
            ttToolTip.SetToolTip(Me.cboViewablePlotStyleTable, ParentClass.Settings.Defaults.PlotDefaults.Viewable_Monochrome_PlotStyleTable)
        End If
        Me.cboViewablePlotStyleTable.SelectedIndex = cboViewablePlotStyleTable.FindStringExact(strPlotStyleTable)

        strPlotDevice = ParentClass.PassedObjects.PlotDeviceList.Item(ParentClass.Settings.Defaults.PlotDefaults.Printable_Color_PlotDevice).FileName
        If strPlotDevice = "" Then
            strPlotDevice = " None Selected -or- Missing"
            ttToolTip.SetToolTip(Me.cboPrintablePlotterColor, ParentClass.Settings.Defaults.PlotDefaults.Printable_Color_PlotDevice)
        End If
        Me.cboPrintablePlotterColor.SelectedIndex = Me.cboPrintablePlotterColor.FindStringExact(strPlotDevice)

        strPlotStyleTable = ParentClass.PassedObjects.PlotStyleList.Item(ParentClass.Settings.Defaults.PlotDefaults.Printable_Color_PlotStyleTable).FileName
        If strPlotStyleTable = "" Then
            strPlotStyleTable = " None Selected -or- Missing"
            ttToolTip.SetToolTip(Me.cboPrintablePlotStyleTableColor, ParentClass.Settings.Defaults.PlotDefaults.Printable_Color_PlotStyleTable)
        End If
        Me.cboPrintablePlotStyleTableColor.SelectedIndex = cboPrintablePlotStyleTableColor.FindStringExact(strPlotStyleTable)

        strPlotDevice = ParentClass.PassedObjects.PlotDeviceList.Item(ParentClass.Settings.Defaults.PlotDefaults.Viewable_Color_PlotDevice).FileName
        If strPlotDevice = "" Then
            strPlotDevice = " None Selected -or- Missing"
            ttToolTip.SetToolTip(Me.cboViewablePlotterColor, ParentClass.Settings.Defaults.PlotDefaults.Viewable_Color_PlotDevice)
        End If
        Me.cboViewablePlotterColor.SelectedIndex = Me.cboViewablePlotterColor.FindStringExact(strPlotDevice)

        strPlotStyleTable = ParentClass.PassedObjects.PlotStyleList.Item(ParentClass.Settings.Defaults.PlotDefaults.Viewable_Color_PlotStyleTable).FileName
        If strPlotStyleTable = "" Then
            strPlotStyleTable = " None Selected -or- Missing"
            ttToolTip.SetToolTip(Me.cboViewablePlotStyleTableColor, ParentClass.Settings.Defaults.PlotDefaults.Viewable_Color_PlotStyleTable)
        End If
        Me.cboViewablePlotStyleTableColor.SelectedIndex = Me.cboViewablePlotStyleTableColor.FindStringExact(strPlotStyleTable)


        chkPrintableUsePageSetup.Checked = ParentClass.Settings.Defaults.PlotDefaults.Printable_Monochrome_UsePageSetup
        chkPrintableDefault.Checked = ParentClass.Settings.Defaults.PlotDefaults.Printable_Monochrome_MakeDefault

        chkViewableUsePageSetup.Checked = ParentClass.Settings.Defaults.PlotDefaults.Viewable_Monochrome_UsePageSetup
        chkViewableDefault.Checked = ParentClass.Settings.Defaults.PlotDefaults.Viewable_Monochrome_MakeDefault

        chkPrintableUsePageSetupColor.Checked = ParentClass.Settings.Defaults.PlotDefaults.Printable_Color_UsePageSetup
        chkPrintableDefaultColor.Checked = ParentClass.Settings.Defaults.PlotDefaults.Printable_Color_MakeDefault

        chkViewableUsePageSetupColor.Checked = ParentClass.Settings.Defaults.PlotDefaults.Viewable_Color_UsePageSetup
        chkViewableDefaultColor.Checked = ParentClass.Settings.Defaults.PlotDefaults.Viewable_Color_MakeDefault

        'Blocks
        Me.lstBlocks.Items.Clear()
        ' AttributeBlocks is enumerated as strings into a list that was cleared first, so repeated
        ' loads do not duplicate entries.
        For Each strRow In ParentClass.Settings.Defaults.AttributeBlocks
            Me.lstBlocks.Items.Add(strRow)
        Next
        Me.chkShowPreviewOnPublish.Checked = ParentClass.Settings.Defaults.ShowPreviewOnPublish

        'New Drawing Defaults
        Me.cmbDefaultStatus.Items.Clear()
        ' DefaultStatus is chosen from these five fixed entries. SaveFrmManageDefaults reads the
        ' combo's Text rather than SelectedItem.
        Me.cmbDefaultStatus.Items.Add("Active")
        Me.cmbDefaultStatus.Items.Add("Deleted")
        Me.cmbDefaultStatus.Items.Add("Draft")
        Me.cmbDefaultStatus.Items.Add("InActive")
        Me.cmbDefaultStatus.Items.Add("Prompt")

        Me.cmbDefaultStatus.SelectedItem = ParentClass.Settings.Defaults.DefaultStatus
        'Menus
        Me.cmbMenu.Items.Clear()
        Me.cmbMenu.Items.Add("TORVEDOR")
        Me.cmbMenu.Items.Add("DFP")
        Me.cmbMenu.Items.Add("TORVEDOR & DFP")
        ' An empty stored Menu shows "DFP". Any other value is selected as given.
        If ParentClass.Settings.Defaults.Menu = "" Then
            Me.cmbMenu.SelectedItem = "DFP"
        Else
            Me.cmbMenu.SelectedItem = ParentClass.Settings.Defaults.Menu
        End If

        ' Full version only. A Sheet_Area value other than these four strings leaves the radio
        ' buttons as designed.
        If Not bDFPversion Then
            Select Case ParentClass.Settings.Defaults.SheetArea.Sheet_Area
                Case "LayoutLimits"
                    Me.rdoLayoutLimits.Checked = True
                Case "Extents"
                    Me.rdoExtents.Checked = True
                Case "UsePageSetup"
                    Me.rdoPageSetup.Checked = True
                Case "Window"
                    Me.rdoWindow.Checked = True
            End Select
            ' Corner values are shown via CStr. ValidateNumber then only checks these boxes when
            ' the user leaves one of them.
            Me.txtBottomLeftX.Text = CStr(ParentClass.Settings.Defaults.SheetArea.Corner_Bottom_LeftX)
            Me.txtBottomLeftY.Text = CStr(ParentClass.Settings.Defaults.SheetArea.Corner_Bottom_LeftY)
            Me.txtTopRightX.Text = CStr(ParentClass.Settings.Defaults.SheetArea.Corner_Top_RightX)
            Me.txtTopRightY.Text = CStr(ParentClass.Settings.Defaults.SheetArea.Corner_Top_RightY)

            'xRef Defaults
            Me.rdoFontLocal.Select()
            Me.rdoPlotStyleLocal.Select()
            Me.rdoDWGLocal.Select()
            Me.rdoOLELocal.Select()

            'Preferences
            Me.chkAlwaysSelectWindowOnAddSheet.Checked = ParentClass.Settings.Defaults.AlwaysSelectWindowOnAddSheet
            Me.chkApplyDefaultsDiscardCurrentPlotSettings.Checked = ParentClass.Settings.Defaults.ApplyDefaultsDiscardCurrentPlotSettings
            Me.chkApplyDefaultsDiscardCurrentRegion.Checked = ParentClass.Settings.Defaults.ApplyDefaultsDiscardCurrentRegion
        End If


    End Sub

    ''' <summary>
    ''' Copies every control back into ParentClass.Settings.Defaults and only then calls
    ''' SaveDefaultsXML once, so the file is written after all in-memory fields are updated. If the
    ''' placeholder is selected in a plot combo, its text " None Selected -or- Missing" is stored as
    ''' the name.
    ''' </summary>
    Private Sub SaveFrmManageDefaults()
        Dim strRow As String

        'Plot Defaults
        ParentClass.Settings.Defaults.PlotDefaults.Printable_Monochrome_PlotDevice = CType(cboPrintablePlotter.SelectedItem, TORVEDOR_PassedObjectsPlotRows).FileName
        ParentClass.Settings.Defaults.PlotDefaults.Printable_Monochrome_PlotStyleTable = CType(cboPrintablePlotStyleTable.SelectedItem, TORVEDOR_PassedObjectsPlotRows).FileName
        ParentClass.Settings.Defaults.PlotDefaults.Printable_Monochrome_UsePageSetup = chkPrintableUsePageSetup.Checked
        ParentClass.Settings.Defaults.PlotDefaults.Printable_Monochrome_MakeDefault = chkPrintableDefault.Checked

        ParentClass.Settings.Defaults.PlotDefaults.Viewable_Monochrome_PlotDevice = CType(cboViewablePlotter.SelectedItem, TORVEDOR_PassedObjectsPlotRows).FileName
        ParentClass.Settings.Defaults.PlotDefaults.Viewable_Monochrome_PlotStyleTable = CType(cboViewablePlotStyleTable.SelectedItem, TORVEDOR_PassedObjectsPlotRows).FileName
        ParentClass.Settings.Defaults.PlotDefaults.Viewable_Monochrome_UsePageSetup = chkViewableUsePageSetup.Checked
        ParentClass.Settings.Defaults.PlotDefaults.Viewable_Monochrome_MakeDefault = chkViewableDefault.Checked

        ParentClass.Settings.Defaults.PlotDefaults.Printable_Color_PlotDevice = CType(cboPrintablePlotterColor.SelectedItem, TORVEDOR_PassedObjectsPlotRows).FileName
        ParentClass.Settings.Defaults.PlotDefaults.Printable_Color_PlotStyleTable = CType(cboPrintablePlotStyleTableColor.SelectedItem, TORVEDOR_PassedObjectsPlotRows).FileName
        ParentClass.Settings.Defaults.PlotDefaults.Printable_Color_UsePageSetup = chkPrintableUsePageSetupColor.Checked
        ParentClass.Settings.Defaults.PlotDefaults.Printable_Color_MakeDefault = chkPrintableDefaultColor.Checked

        ParentClass.Settings.Defaults.PlotDefaults.Viewable_Color_PlotDevice = CType(cboViewablePlotterColor.SelectedItem, TORVEDOR_PassedObjectsPlotRows).FileName
        ParentClass.Settings.Defaults.PlotDefaults.Viewable_Color_PlotStyleTable = CType(cboViewablePlotStyleTableColor.SelectedItem, TORVEDOR_PassedObjectsPlotRows).FileName
        ParentClass.Settings.Defaults.PlotDefaults.Viewable_Color_UsePageSetup = chkViewableUsePageSetupColor.Checked
        ParentClass.Settings.Defaults.PlotDefaults.Viewable_Color_MakeDefault = chkViewableDefaultColor.Checked

        'Blocks
        ParentClass.Settings.Defaults.AttributeBlocks.ClearAll()
        For Each strRow In Me.lstBlocks.Items
            ParentClass.Settings.Defaults.AttributeBlocks.Add(strRow)
        Next

        'New Drawing Defaults
        ParentClass.Settings.Defaults.DefaultStatus = Me.cmbDefaultStatus.Text

        'Menus
        ParentClass.Settings.Defaults.Menu = Me.cmbMenu.Text

        'Preview Defaults
        ParentClass.Settings.Defaults.ShowPreviewOnPublish = chkShowPreviewOnPublish.Checked

        ' The four If blocks are independent. If no sheet-area radio is checked, Sheet_Area keeps
        ' its previous value.
        If Not bDFPversion Then
            If rdoLayoutLimits.Checked Then
                ParentClass.Settings.Defaults.SheetArea.Sheet_Area = "LayoutLimits"
            End If
            If rdoExtents.Checked Then
                ParentClass.Settings.Defaults.SheetArea.Sheet_Area = "Extents"
            End If
            If rdoPageSetup.Checked Then
                ParentClass.Settings.Defaults.SheetArea.Sheet_Area = "UsePageSetup"
            End If
            If rdoWindow.Checked Then
                ParentClass.Settings.Defaults.SheetArea.Sheet_Area = "Window"
            End If

            ' CDec parses the box text. The Validating handler blanks-to-"0" and refuses
            ' non-numeric text only when the user leaves a box; text set by code is not checked.
            ParentClass.Settings.Defaults.SheetArea.Corner_Bottom_LeftX = CDec(Me.txtBottomLeftX.Text)
            ParentClass.Settings.Defaults.SheetArea.Corner_Bottom_LeftY = CDec(Me.txtBottomLeftY.Text)
            ParentClass.Settings.Defaults.SheetArea.Corner_Top_RightX = CDec(Me.txtTopRightX.Text)
            ParentClass.Settings.Defaults.SheetArea.Corner_Top_RightY = CDec(Me.txtTopRightY.Text)

            'xRefDefaults
            'fontmap
            ParentClass.Settings.Defaults.xRefDefaults.Font_FontMap_ProjectName = ""
            If Me.rdoFontNone.Checked Then
                ParentClass.Settings.Defaults.xRefDefaults.Font_FontMap_ProjectGUID = ""
            End If
            If Me.rdoFontLocal.Checked Then
                ParentClass.Settings.Defaults.xRefDefaults.Font_FontMap_ProjectGUID = "Local"
            End If
            If Me.rdoFontProject.Checked Then
                ParentClass.Settings.Defaults.xRefDefaults.Font_FontMap_ProjectName = Me.txtFont.Text
                ParentClass.Settings.Defaults.xRefDefaults.Font_FontMap_ProjectGUID = CStr(Me.txtFont.Tag)
            End If

            'PlotConfiguration_PlotStyle
            ParentClass.Settings.Defaults.xRefDefaults.PlotConfiguration_PlotStyle_ProjectName = ""
            If Me.rdoPlotStyleNone.Checked Then
                ParentClass.Settings.Defaults.xRefDefaults.PlotConfiguration_PlotStyle_ProjectGUID = ""
            End If
            If Me.rdoPlotStyleLocal.Checked Then
                ParentClass.Settings.Defaults.xRefDefaults.PlotConfiguration_PlotStyle_ProjectGUID = "Local"
            End If
            If Me.rdoPlotStyleProject.Checked Then
                ParentClass.Settings.Defaults.xRefDefaults.PlotConfiguration_PlotStyle_ProjectName = Me.txtPlotStyle.Text
                ParentClass.Settings.Defaults.xRefDefaults.PlotConfiguration_PlotStyle_ProjectGUID = CStr(Me.txtPlotStyle.Tag)
            End If


            'DWG_ProjectName
            ParentClass.Settings.Defaults.xRefDefaults.DWG_ProjectName = ""
            If Me.rdoDWGNone.Checked Then
                ParentClass.Settings.Defaults.xRefDefaults.DWG_ProjectGUID = ""
            End If
            If Me.rdoDWGLocal.Checked Then
                ParentClass.Settings.Defaults.xRefDefaults.DWG_ProjectGUID = "Local"
            End If
            If Me.rdoDWGProject.Checked Then
                ParentClass.Settings.Defaults.xRefDefaults.DWG_ProjectName = Me.txtDWG.Text
                ParentClass.Settings.Defaults.xRefDefaults.DWG_ProjectGUID = CStr(Me.txtDWG.Tag)
            End If

            'Images_OLE_ProjectName
            ParentClass.Settings.Defaults.xRefDefaults.Images_OLE_ProjectName = ""
            If Me.rdoOLENone.Checked Then
                ParentClass.Settings.Defaults.xRefDefaults.Images_OLE_ProjectGUID = ""
            End If
            If Me.rdoOLELocal.Checked Then
                ParentClass.Settings.Defaults.xRefDefaults.Images_OLE_ProjectGUID = "Local"
            End If
            If Me.rdoOLEProject.Checked Then
                ParentClass.Settings.Defaults.xRefDefaults.Images_OLE_ProjectName = Me.txtOLE.Text
                ParentClass.Settings.Defaults.xRefDefaults.Images_OLE_ProjectGUID = CStr(Me.txtOLE.Tag)
            End If

            'Preferences
            ParentClass.Settings.Defaults.AlwaysSelectWindowOnAddSheet = Me.chkAlwaysSelectWindowOnAddSheet.Checked
            ParentClass.Settings.Defaults.ApplyDefaultsDiscardCurrentPlotSettings = Me.chkApplyDefaultsDiscardCurrentPlotSettings.Checked
            ParentClass.Settings.Defaults.ApplyDefaultsDiscardCurrentRegion = Me.chkApplyDefaultsDiscardCurrentRegion.Checked
        End If

        ' Persists the updated defaults. This is the only write in this class, and it runs only
        ' from OK.
        ParentClass.FileOps.SaveDefaultsXML()
    End Sub

    ''' <summary>
    ''' Shared Validating handler for the four corner boxes. Blank text becomes "0" and passes. Text
    ''' such as "abc" fails IsNumeric: it is selected, tinted InactiveCaptionText and e.Cancel keeps
    ''' focus in the box. A later valid entry restores the Window colour.
    ''' </summary>
    Private Sub ValidateNumber(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtTopRightY.Validating, txtTopRightX.Validating, txtBottomLeftY.Validating, txtBottomLeftX.Validating
        If CType(sender, Control).Text = "" Then CType(sender, Control).Text = "0"
        If IsNumeric(CType(sender, Control).Text) = True Then
            CType(sender, Control).BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
        Else
            CType(sender, System.Windows.Forms.TextBox).SelectAll()
            CType(sender, Control).BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.InactiveCaptionText)
            e.Cancel = True
        End If
    End Sub
#End Region

#Region "  Button and Control Events  "

    ''' <summary>
    ''' Saves before hiding. Since the form is hidden and not closed, showing the same instance
    ''' again does not raise Load, so the controls are not repopulated.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        SaveFrmManageDefaults()
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Hides without saving. In-memory settings changed elsewhere are left as they are.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        bFormCancelled = True
        Me.Hide()
    End Sub

    ''' <summary>
    ''' LoadDefaultsXML runs before PopulateFrmManageDefaults, so whatever it places in
    ''' ParentClass.Settings is what the controls show. The position check runs last, after the DFP
    ''' layout changes.
    ''' </summary>
    Private Sub frmManageDefaults_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackgroundImage = Functions.UI.GetEmbeddedImage("BackdropTexture.gif")

        ParentClass.FileOps.LoadDefaultsXML()

        PopulateFrmManageDefaults()

        Functions.UI.ValidateFormPosition(Me)
    End Sub

    ''' <summary>
    ''' Adds one upper-cased block name. Blank or whitespace-only input exits silently. The name is
    ''' not trimmed, so " abc" is added as " ABC".
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim strBlock As String
        Dim strErr As String
        ' The array has 13 elements. Only indexes 1 to 12 are assigned, so index 0 keeps the
        ' default Char, ChrW(0), and IndexOfAny rejects that character as well.
        Dim cIlleagal(12) As Char
        '< > / \ " : ? * | , = `
        strBlock = Functions.ShowInputBox("Enter new block name.", "Add Block Name", "", False, False)
        If strBlock.Trim() = "" Then
            Exit Sub
        End If

        cIlleagal(1) = CChar("<")
        cIlleagal(2) = CChar(">")
        cIlleagal(3) = CChar("/")
        cIlleagal(4) = CChar("\")
        cIlleagal(5) = CChar(Chr(34))
        cIlleagal(6) = CChar(":")
        cIlleagal(7) = CChar("?")
        cIlleagal(8) = CChar("*")
        cIlleagal(9) = CChar("|")
        cIlleagal(10) = CChar(",")
        cIlleagal(11) = CChar("=")
        cIlleagal(12) = CChar("`")

        If strBlock.IndexOfAny(cIlleagal) <> -1 Then
            strErr = "Invalid character(s) in block name." & vbCrLf
            strErr &= "The following characters are not valid in block names:" & vbCrLf
            strErr &= "< > / \ "" : ? * | , = `"
            Functions.ShowAlert(strErr, "Illegal Block Name", "OK", "", "", 1, 0)

        ElseIf lstBlocks.Items.Contains(strBlock.ToUpper()) Then
            strErr = "You have entered a block name that is already in the list." & vbCrLf
            strErr &= "Check your block name and try again." & vbCrLf
            Functions.ShowAlert(strErr, "Illegal Block Name", "OK", "", "", 1, 0)
        Else
            lstBlocks.Items.Add(strBlock.ToUpper())
        End If
    End Sub

    ''' <summary>
    ''' Removes the selected entry and does nothing when no entry is selected. The change reaches
    ''' the settings only on OK.
    ''' </summary>
    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        If lstBlocks.SelectedIndex <> -1 Then
            lstBlocks.Items.RemoveAt(lstBlocks.SelectedIndex)
        End If
    End Sub

    ''' <summary>
    ''' SelectProjects is expected to fill the just-cleared ProjectList. On True, the first row,
    ''' Row(1), supplies the display name and the ID kept in Tag, which SaveFrmManageDefaults stores
    ''' as the GUID only when rdoFontProject is checked. Filling the box does not check that radio.
    ''' The three handlers below repeat this for the other xref groups.
    ''' </summary>
    Private Sub btnFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFont.Click
        Dim bReturned As Boolean

        ParentClass.PassedObjects.ProjectList.ClearAll()
        bReturned = ParentClass.SelectProjects("", "Select Project", "Select Project for xRefs", "Select", False, False)
        If bReturned Then
            Me.txtFont.Text = ParentClass.PassedObjects.ProjectList.Row(1).DisplayName
            Me.txtFont.Tag = ParentClass.PassedObjects.ProjectList.Row(1).ID
        End If
    End Sub

    Private Sub btnPlotStyle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPlotStyle.Click
        Dim bReturned As Boolean

        ParentClass.PassedObjects.ProjectList.ClearAll()
        bReturned = ParentClass.SelectProjects("", "Select Project", "Select Project for xRefs", "Select", False, False)
        If bReturned Then
            Me.txtPlotStyle.Text = ParentClass.PassedObjects.ProjectList.Row(1).DisplayName
            Me.txtPlotStyle.Tag = ParentClass.PassedObjects.ProjectList.Row(1).ID
        End If
    End Sub

    Private Sub btnDWG_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDWG.Click
        Dim bReturned As Boolean

        ParentClass.PassedObjects.ProjectList.ClearAll()
        bReturned = ParentClass.SelectProjects("", "Select Project", "Select Project for xRefs", "Select", False, False)
        If bReturned Then
            Me.txtDWG.Text = ParentClass.PassedObjects.ProjectList.Row(1).DisplayName
            Me.txtDWG.Tag = ParentClass.PassedObjects.ProjectList.Row(1).ID
        End If
    End Sub

    Private Sub btnOLE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOLE.Click
        Dim bReturned As Boolean

        ParentClass.PassedObjects.ProjectList.ClearAll()
        bReturned = ParentClass.SelectProjects("", "Select Project", "Select Project for xRefs", "Select", False, False)
        If bReturned Then
            Me.txtOLE.Text = ParentClass.PassedObjects.ProjectList.Row(1).DisplayName
            Me.txtOLE.Tag = ParentClass.PassedObjects.ProjectList.Row(1).ID
        End If
    End Sub


    ''' <summary>
    ''' These four handlers keep the monochrome and colour "make default" boxes mutually exclusive,
    ''' once for printable and once for viewable. Checking one clears its partner, whose own handler
    ''' then finds its box unchecked and stops, so there is no loop.
    ''' </summary>
    Private Sub chkPrintableDefault_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPrintableDefault.CheckedChanged
        If Me.chkPrintableDefault.Checked AndAlso Me.chkPrintableDefaultColor.Checked Then
            Me.chkPrintableDefaultColor.Checked = False
        End If
    End Sub

    Private Sub chkViewableDefault_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkViewableDefault.CheckedChanged
        If Me.chkViewableDefault.Checked AndAlso Me.chkViewableDefaultColor.Checked Then
            Me.chkViewableDefaultColor.Checked = False
        End If
    End Sub

    Private Sub chkPrintableDefaultColor_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPrintableDefaultColor.CheckedChanged
        If Me.chkPrintableDefaultColor.Checked AndAlso Me.chkPrintableDefault.Checked Then
            Me.chkPrintableDefault.Checked = False
        End If
    End Sub

    Private Sub chkViewableDefaultColor_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkViewableDefaultColor.CheckedChanged
        If Me.chkViewableDefaultColor.Checked AndAlso Me.chkViewableDefault.Checked Then
            Me.chkViewableDefault.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Copies the corners from PassedObjects.Window into the four boxes and selects the Window
    ''' radio. Setting Text in code does not raise Validating, so these values reach CDec on save
    ''' unchecked.
    ''' </summary>
    Private Sub btnWindow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWindow.Click
        Me.txtBottomLeftX.Text = CStr(ParentClass.PassedObjects.Window.Corner_Bottom_LeftX)
        Me.txtBottomLeftY.Text = CStr(ParentClass.PassedObjects.Window.Corner_Bottom_LeftY)
        Me.txtTopRightX.Text = CStr(ParentClass.PassedObjects.Window.Corner_Top_RightX)
        Me.txtTopRightY.Text = CStr(ParentClass.PassedObjects.Window.Corner_Top_RightY)

        Me.rdoWindow.Select()
    End Sub

#End Region

End Class
