' Lets the user view and edit one design record held in the parent object's `Tables.Design`, then
' write it back. `PopulateFrmManageDesign` copies the record into text boxes, option buttons, plot
' combo boxes and the block list. `SaveFrmManageDesign` copies the control values back into the
' same in-memory record. OK saves the record and then writes it to XML, while Cancel reloads the
' XML only if Import Defaults already changed the in-memory record. The Validating handlers keep
' the date and number boxes in a form that the `CDate` and `CDec` conversions in the save step can
' accept.
Partial Friend Class frmManageDesign
    Inherits Form

    ''' <summary>
    ''' Created on the first populate and reused on every later one, so repopulating after Import
    ''' Defaults does not stack new tooltip objects; it is disposed with the form.
    ''' </summary>
    Private oPlotToolTip As ToolTip

#Region "Properties"
    ''' <summary>
    ''' Every populate, save and click handler reads through this object, so it must be set before
    ''' the form is populated or shown.
    ''' </summary>
    Public Property ParentClass() As TORVEDOR_AutoCAD
        Get
            Return oParent
        End Get
        Set(ByVal value As TORVEDOR_AutoCAD)
            oParent = value
        End Set
    End Property
    ''' <summary>
    ''' Key into the loaded design index; an empty key makes the populate step show an alert and
    ''' hide the form without filling anything.
    ''' </summary>
    Friend Property DesignKey() As String
        Get
            Return sDesignKey
        End Get
        Set(ByVal value As String)
            sDesignKey = value
        End Set
    End Property
    ''' <summary>
    ''' Set to True only by the Cancel button; OK hides the form without touching it.
    ''' </summary>
    Public ReadOnly Property FormCancelled() As Boolean
        Get
            Return bFormCancelled
        End Get
    End Property
#End Region
#Region "Private Methods"
    ''' <summary>
    ''' Fills every control from `Tables.Design`, loading that design from XML first when a
    ''' different one is in memory. Plot combos get a shared placeholder row at index 0, followed by
    ''' the device and style lists. `idxDate` is never assigned, so it holds the `Date` default and
    ''' marks a date as unset.
    ''' </summary>
    Private Sub PopulateFrmManageDesign()
        Dim idxDate As Date
        Dim cntRow As Integer
        Dim oPlotRows As TORVEDOR_PassedObjectsPlotRows
        Dim oToolTip As ToolTip
        Dim sFileName As String
        Dim sBlockText As String

        ' `RemoveAll` drops the missing-file hints set by an earlier populate, so a hint only
        ' appears when the current stored value is missing.
        If oPlotToolTip Is Nothing Then oPlotToolTip = New ToolTip
        oToolTip = oPlotToolTip
        oToolTip.RemoveAll()

        '=== Make sure a design has been selected before continuing.
        If sDesignKey = "" Then
            ' The alert result is ignored; the form hides and every control keeps whatever it held
            ' before.
            sDummy = ShowAlert("No Design specified.  Please select a design a try again.", _
                               "No Design Selected", "OK", "", "", 1, 0)
            Me.Hide()
            Exit Sub
        End If
        '=== Make sure we loaded the selected design
        If ParentClass.Tables.Design.Design_ID <> sDesignKey Then
            ParentClass.FileOps.LoadDesignIndexXML()
            ParentClass.FileOps.LoadDesignXML(ParentClass.Tables.DesignIndex.Documents.Item(sDesignKey).Design_ID)
        End If
        '=== Populate Design Form
        txtDesignName.Text = ParentClass.Tables.Design.Design_Name
        txtDesignNumber.Text = ParentClass.Tables.Design.Design_Number
        txtDesignVersion.Text = ParentClass.Tables.Design.Design_Version
        txtDesignRevision.Text = ParentClass.Tables.Design.Design_Revision
        txtRevisedBy.Text = ParentClass.Tables.Design.Revised_By
        ' An unset date equals the default `idxDate`. For example, a design saved with an empty
        ' Revised Date stores `Nothing`, which compares equal here, so the box is left untouched
        ' rather than showing the default date.
        If ParentClass.Tables.Design.Revised_Date <> idxDate Then
            txtRevisedDate.Text = Format(ParentClass.Tables.Design.Revised_Date, "Short Date")
        End If
        txtRevisionApprovedBy.Text = ParentClass.Tables.Design.Approved_By
        If ParentClass.Tables.Design.Approved_Date <> idxDate Then
            txtRevisionApprovedDate.Text = Format(ParentClass.Tables.Design.Approved_Date, "Short Date")
        End If
        txtPrimaryContact.Text = ParentClass.Tables.Design.Design_Contact
        txtDesignComments.Text = ParentClass.Tables.Design.Design_Comments
        txtDesignApplication.Text = ParentClass.Tables.Design.Application_Name
        txtDesignApplicationVersion.Text = ParentClass.Tables.Design.Application_Version
        txtDesignApplicationComments.Text = ParentClass.Tables.Design.Application_Comments

        '=== Sheet Area
        Select Case ParentClass.Tables.Design.SheetArea.Sheet_Area
            Case "LayoutLimits"
                rdoLayoutLimits.Checked = True
            Case "Extents"
                rdoExtents.Checked = True
            Case "UsePageSetup"
                rdoPageSetup.Checked = True
            Case "Window"
                rdoWindow.Checked = True
        End Select
        txtBottomLeftX.Text = CStr(ParentClass.Tables.Design.SheetArea.Corner_Bottom_LeftX)
        txtBottomLeftY.Text = CStr(ParentClass.Tables.Design.SheetArea.Corner_Bottom_LeftY)
        txtTopRightX.Text = CStr(ParentClass.Tables.Design.SheetArea.Corner_Top_RightX)
        txtTopRightY.Text = CStr(ParentClass.Tables.Design.SheetArea.Corner_Top_RightY)

        '=== Populate PlotDefault Form
        oPlotRows = New TORVEDOR_PassedObjectsPlotRows
        cboPrintablePlotter.Items.Clear()
        cboViewablePlotter.Items.Clear()
        cboPrintablePlotterColor.Items.Clear()
        cboViewablePlotterColor.Items.Clear()
        cboPrintablePlotStyleTable.Items.Clear()
        cboViewablePlotStyleTable.Items.Clear()
        cboPrintablePlotStyleTableColor.Items.Clear()
        cboViewablePlotStyleTableColor.Items.Clear()
        oPlotRows.FileName = " None Selected -or- Missing"
        oPlotRows.FullPath = ""
        cboPrintablePlotter.Items.Add(oPlotRows)
        cboViewablePlotter.Items.Add(oPlotRows)
        cboPrintablePlotterColor.Items.Add(oPlotRows)
        cboViewablePlotterColor.Items.Add(oPlotRows)
        cboPrintablePlotStyleTable.Items.Add(oPlotRows)
        cboViewablePlotStyleTable.Items.Add(oPlotRows)
        cboPrintablePlotStyleTableColor.Items.Add(oPlotRows)
        cboViewablePlotStyleTableColor.Items.Add(oPlotRows)
        oPlotRows = Nothing
        ' The device and style lists are read from `Row(1)` through `Row(Count)`; an empty list
        ' leaves only the placeholder in each combo.
        For cntRow = 1 To ParentClass.PassedObjects.PlotDeviceList.Count
            cboPrintablePlotter.Items.Add(ParentClass.PassedObjects.PlotDeviceList.Row(cntRow))
            cboViewablePlotter.Items.Add(ParentClass.PassedObjects.PlotDeviceList.Row(cntRow))
            cboPrintablePlotterColor.Items.Add(ParentClass.PassedObjects.PlotDeviceList.Row(cntRow))
            cboViewablePlotterColor.Items.Add(ParentClass.PassedObjects.PlotDeviceList.Row(cntRow))
        Next
        For cntRow = 1 To ParentClass.PassedObjects.PlotStyleList.Count
            cboPrintablePlotStyleTable.Items.Add(ParentClass.PassedObjects.PlotStyleList.Row(cntRow))
            cboViewablePlotStyleTable.Items.Add(ParentClass.PassedObjects.PlotStyleList.Row(cntRow))
            cboPrintablePlotStyleTableColor.Items.Add(ParentClass.PassedObjects.PlotStyleList.Row(cntRow))
            cboViewablePlotStyleTableColor.Items.Add(ParentClass.PassedObjects.PlotStyleList.Row(cntRow))
        Next

        '=== Printable Monochrome Fields
        sFileName = ParentClass.PassedObjects.PlotDeviceList.Item(ParentClass.Tables.Design.PlotDefaults.Printable_Monochrome_PlotDevice).FileName
        If sFileName = "" Then
            sFileName = " None Selected -or- Missing"
            oToolTip.SetToolTip(cboPrintablePlotter, ParentClass.Tables.Design.PlotDefaults.Printable_Monochrome_PlotDevice)
        End If
        cboPrintablePlotter.SelectedIndex = _
            cboPrintablePlotter.FindStringExact(sFileName)
        ' The same lookup is done against the plot style list, for the style table combo.
        sFileName = ParentClass.PassedObjects.PlotStyleList.Item(ParentClass.Tables.Design.PlotDefaults.Printable_Monochrome_PlotStyleTable).FileName
        If sFileName = "" Then
            sFileName = " None Selected -or- Missing"
            oToolTip.SetToolTip(cboPrintablePlotStyleTable, ParentClass.Tables.Design.PlotDefaults.Printable_Monochrome_PlotStyleTable)
        End If
        cboPrintablePlotStyleTable.SelectedIndex = _
            cboPrintablePlotStyleTable.FindStringExact(sFileName)

        '=== Viewable Monochrome Fields
        sFileName = ParentClass.PassedObjects.PlotDeviceList.Item(ParentClass.Tables.Design.PlotDefaults.Viewable_Monochrome_PlotDevice).FileName
        If sFileName = "" Then
            sFileName = " None Selected -or- Missing"
            oToolTip.SetToolTip(cboViewablePlotter, ParentClass.Tables.Design.PlotDefaults.Viewable_Monochrome_PlotDevice)
        End If
        cboViewablePlotter.SelectedIndex = _
            cboViewablePlotter.FindStringExact(sFileName)
        sFileName = ParentClass.PassedObjects.PlotStyleList.Item(ParentClass.Tables.Design.PlotDefaults.Viewable_Monochrome_PlotStyleTable).FileName
        If sFileName = "" Then
            sFileName = " None Selected -or- Missing"
            oToolTip.SetToolTip(cboViewablePlotStyleTable, ParentClass.Tables.Design.PlotDefaults.Viewable_Monochrome_PlotStyleTable)
        End If
        cboViewablePlotStyleTable.SelectedIndex = _
            cboViewablePlotStyleTable.FindStringExact(sFileName)

        '=== Printable Color Fields
        sFileName = ParentClass.PassedObjects.PlotDeviceList.Item(ParentClass.Tables.Design.PlotDefaults.Printable_Color_PlotDevice).FileName
        If sFileName = "" Then
            sFileName = " None Selected -or- Missing"
            oToolTip.SetToolTip(cboPrintablePlotterColor, ParentClass.Tables.Design.PlotDefaults.Printable_Color_PlotDevice)
        End If
        cboPrintablePlotterColor.SelectedIndex = _
            cboPrintablePlotterColor.FindStringExact(sFileName)
        sFileName = ParentClass.PassedObjects.PlotStyleList.Item(ParentClass.Tables.Design.PlotDefaults.Printable_Color_PlotStyleTable).FileName
        If sFileName = "" Then
            sFileName = " None Selected -or- Missing"
            oToolTip.SetToolTip(cboPrintablePlotStyleTableColor, ParentClass.Tables.Design.PlotDefaults.Printable_Color_PlotStyleTable)
        End If
        cboPrintablePlotStyleTableColor.SelectedIndex = _
            cboPrintablePlotStyleTableColor.FindStringExact(sFileName)

        '=== Viewable Color Fields
        sFileName = ParentClass.PassedObjects.PlotDeviceList.Item(ParentClass.Tables.Design.PlotDefaults.Viewable_Color_PlotDevice).FileName
        If sFileName = "" Then
            sFileName = " None Selected -or- Missing"
            oToolTip.SetToolTip(cboViewablePlotterColor, ParentClass.Tables.Design.PlotDefaults.Viewable_Color_PlotDevice)
        End If
        cboViewablePlotterColor.SelectedIndex = _
            cboViewablePlotterColor.FindStringExact(sFileName)
        sFileName = ParentClass.PassedObjects.PlotStyleList.Item(ParentClass.Tables.Design.PlotDefaults.Viewable_Color_PlotStyleTable).FileName
        If sFileName = "" Then
            sFileName = " None Selected -or- Missing"
            oToolTip.SetToolTip(cboViewablePlotStyleTableColor, ParentClass.Tables.Design.PlotDefaults.Viewable_Color_PlotStyleTable)
        End If
        cboViewablePlotStyleTableColor.SelectedIndex = _
            cboViewablePlotStyleTableColor.FindStringExact(sFileName)

        '=== Check Boxes
        chkPrintableUsePageSetup.Checked = ParentClass.Tables.Design.PlotDefaults.Printable_Monochrome_UsePageSetup
        chkPrintableDefault.Checked = ParentClass.Tables.Design.PlotDefaults.Printable_Monochrome_MakeDefault
        chkViewableUsePageSetup.Checked = ParentClass.Tables.Design.PlotDefaults.Viewable_Monochrome_UsePageSetup
        chkViewableDefault.Checked = ParentClass.Tables.Design.PlotDefaults.Viewable_Monochrome_MakeDefault
        chkPrintableUsePageSetupColor.Checked = ParentClass.Tables.Design.PlotDefaults.Printable_Color_UsePageSetup
        chkPrintableDefaultColor.Checked = ParentClass.Tables.Design.PlotDefaults.Printable_Color_MakeDefault
        chkViewableUsePageSetupColor.Checked = ParentClass.Tables.Design.PlotDefaults.Viewable_Color_UsePageSetup
        chkViewableDefaultColor.Checked = ParentClass.Tables.Design.PlotDefaults.Viewable_Color_MakeDefault

        '=== xRefDefaults
        rdoFontLocal.Select()
        rdoPlotStyleLocal.Select()
        rdoDWGLocal.Select()
        rdoOLELocal.Select()

        '=== Attribute Blocks
        lstBlocks.Items.Clear()
        For Each sBlockText In ParentClass.Tables.Design.AttributeBlocks
            lstBlocks.Items.Add(sBlockText)
        Next
    End Sub
    ''' <summary>
    ''' Writes every control back into `Tables.Design` in memory only; writing to disk is done by
    ''' `btnOK_Click` after this returns. `CDate` and `CDec` throw on text they cannot convert,
    ''' which is why the date and number boxes have Validating handlers.
    ''' </summary>
    Private Sub SaveFrmManageDesign()
        '=== Design Form
        ParentClass.Tables.Design.Design_Name = txtDesignName.Text
        ParentClass.Tables.Design.Design_Number = txtDesignNumber.Text
        ParentClass.Tables.Design.Design_Version = txtDesignVersion.Text
        ParentClass.Tables.Design.Design_Revision = txtDesignRevision.Text
        ParentClass.Tables.Design.Revised_By = txtRevisedBy.Text
        ' An empty box stores `Nothing`, which is the `Date` default. The populate step treats
        ' that value as unset, so an empty date round-trips as empty.
        If txtRevisedDate.Text = "" Then
            ParentClass.Tables.Design.Revised_Date = Nothing
        Else
            ParentClass.Tables.Design.Revised_Date = CDate(txtRevisedDate.Text)
        End If
        ParentClass.Tables.Design.Approved_By = txtRevisionApprovedBy.Text
        If txtRevisionApprovedDate.Text = "" Then
            ParentClass.Tables.Design.Approved_Date = Nothing
        Else
            ParentClass.Tables.Design.Approved_Date = CDate(txtRevisionApprovedDate.Text)
        End If
        ParentClass.Tables.Design.Design_Contact = txtPrimaryContact.Text
        ParentClass.Tables.Design.Design_Comments = txtDesignComments.Text
        ParentClass.Tables.Design.Application_Name = txtDesignApplication.Text
        ParentClass.Tables.Design.Application_Version = txtDesignApplicationVersion.Text
        ParentClass.Tables.Design.Application_Comments = txtDesignApplicationComments.Text

        '=== Sheet Area
        If rdoLayoutLimits.Checked Then ParentClass.Tables.Design.SheetArea.Sheet_Area = "LayoutLimits"
        If rdoExtents.Checked Then ParentClass.Tables.Design.SheetArea.Sheet_Area = "Extents"
        If rdoPageSetup.Checked Then ParentClass.Tables.Design.SheetArea.Sheet_Area = "UsePageSetup"
        If rdoWindow.Checked Then ParentClass.Tables.Design.SheetArea.Sheet_Area = "Window"
        ' `ValidateNumber` turns an empty box into "0", so these conversions see either a numeric
        ' string or "0".
        ParentClass.Tables.Design.SheetArea.Corner_Bottom_LeftX = CDec(txtBottomLeftX.Text)
        ParentClass.Tables.Design.SheetArea.Corner_Bottom_LeftY = CDec(txtBottomLeftY.Text)
        ParentClass.Tables.Design.SheetArea.Corner_Top_RightX = CDec(txtTopRightX.Text)
        ParentClass.Tables.Design.SheetArea.Corner_Top_RightY = CDec(txtTopRightY.Text)

        '=== Printable Monochrome Fields
        ParentClass.Tables.Design.PlotDefaults.Printable_Monochrome_PlotDevice = _
            SelectedPlotDevice(cboPrintablePlotter, ParentClass.Tables.Design.PlotDefaults.Printable_Monochrome_PlotDevice)
        ' Style tables are read straight from the selected row. Choosing the placeholder therefore
        ' stores its `FileName` text, and this line needs some item to be selected in the combo.
        ParentClass.Tables.Design.PlotDefaults.Printable_Monochrome_PlotStyleTable = _
            CType(cboPrintablePlotStyleTable.SelectedItem, TORVEDOR_PassedObjectsPlotRows).FileName
        ParentClass.Tables.Design.PlotDefaults.Printable_Monochrome_UsePageSetup = _
            chkPrintableUsePageSetup.Checked
        ParentClass.Tables.Design.PlotDefaults.Printable_Monochrome_MakeDefault = _
            chkPrintableDefault.Checked

        '=== Viewable Monochrome Fields
        ParentClass.Tables.Design.PlotDefaults.Viewable_Monochrome_PlotDevice = _
            SelectedPlotDevice(cboViewablePlotter, ParentClass.Tables.Design.PlotDefaults.Viewable_Monochrome_PlotDevice)
        ParentClass.Tables.Design.PlotDefaults.Viewable_Monochrome_PlotStyleTable = _
            CType(cboViewablePlotStyleTable.SelectedItem, TORVEDOR_PassedObjectsPlotRows).FileName
        ParentClass.Tables.Design.PlotDefaults.Viewable_Monochrome_UsePageSetup = _
            chkViewableUsePageSetup.Checked
        ParentClass.Tables.Design.PlotDefaults.Viewable_Monochrome_MakeDefault = _
            chkViewableDefault.Checked

        '=== Printable Color Fields
        ParentClass.Tables.Design.PlotDefaults.Printable_Color_PlotDevice = _
            SelectedPlotDevice(cboPrintablePlotterColor, ParentClass.Tables.Design.PlotDefaults.Printable_Color_PlotDevice)
        ParentClass.Tables.Design.PlotDefaults.Printable_Color_PlotStyleTable = _
            CType(cboPrintablePlotStyleTableColor.SelectedItem, TORVEDOR_PassedObjectsPlotRows).FileName
        ParentClass.Tables.Design.PlotDefaults.Printable_Color_UsePageSetup = _
            chkPrintableUsePageSetupColor.Checked
        ParentClass.Tables.Design.PlotDefaults.Printable_Color_MakeDefault = _
            chkPrintableDefaultColor.Checked

        '=== Viewable Color Fields
        ParentClass.Tables.Design.PlotDefaults.Viewable_Color_PlotDevice = _
            SelectedPlotDevice(cboViewablePlotterColor, ParentClass.Tables.Design.PlotDefaults.Viewable_Color_PlotDevice)
        ParentClass.Tables.Design.PlotDefaults.Viewable_Color_PlotStyleTable = _
            CType(cboViewablePlotStyleTableColor.SelectedItem, TORVEDOR_PassedObjectsPlotRows).FileName
        ParentClass.Tables.Design.PlotDefaults.Viewable_Color_UsePageSetup = _
            chkViewableUsePageSetupColor.Checked
        ParentClass.Tables.Design.PlotDefaults.Viewable_Color_MakeDefault = _
            chkViewableDefaultColor.Checked

        '=== Xref Defaults
        ParentClass.Tables.Design.xRefDefaults.Font_FontMap_ProjectName = ""
        If rdoFontNone.Checked Then
            ParentClass.Tables.Design.xRefDefaults.Font_FontMap_ProjectGUID = ""
        End If
        If rdoFontLocal.Checked Then
            ParentClass.Tables.Design.xRefDefaults.Font_FontMap_ProjectGUID = "Local"
        End If
        If rdoFontProject.Checked Then
            ParentClass.Tables.Design.xRefDefaults.Font_FontMap_ProjectName = txtFont.Text
            ParentClass.Tables.Design.xRefDefaults.Font_FontMap_ProjectGUID = CStr(txtFont.Tag)
        End If
        ParentClass.Tables.Design.xRefDefaults.PlotConfiguration_PlotStyle_ProjectName = ""
        If rdoPlotStyleNone.Checked Then
            ParentClass.Tables.Design.xRefDefaults.PlotConfiguration_PlotStyle_ProjectGUID = ""
        End If
        If rdoPlotStyleLocal.Checked Then
            ParentClass.Tables.Design.xRefDefaults.PlotConfiguration_PlotStyle_ProjectGUID = "Local"
        End If
        If rdoPlotStyleProject.Checked Then
            ParentClass.Tables.Design.xRefDefaults.PlotConfiguration_PlotStyle_ProjectName = txtPlotStyle.Text
            ParentClass.Tables.Design.xRefDefaults.PlotConfiguration_PlotStyle_ProjectGUID = CStr(txtPlotStyle.Tag)
        End If
        ParentClass.Tables.Design.xRefDefaults.DWG_ProjectName = ""
        If rdoDWGNone.Checked Then
            ParentClass.Tables.Design.xRefDefaults.DWG_ProjectGUID = ""
        End If
        If rdoDWGLocal.Checked Then
            ParentClass.Tables.Design.xRefDefaults.DWG_ProjectGUID = "Local"
        End If
        If rdoDWGProject.Checked Then
            ParentClass.Tables.Design.xRefDefaults.DWG_ProjectName = txtDWG.Text
            ParentClass.Tables.Design.xRefDefaults.DWG_ProjectGUID = CStr(txtDWG.Tag)
        End If
        ParentClass.Tables.Design.xRefDefaults.Images_OLE_ProjectName = ""
        If rdoOLENone.Checked Then
            ParentClass.Tables.Design.xRefDefaults.Images_OLE_ProjectGUID = ""
        End If
        If rdoOLELocal.Checked Then
            ParentClass.Tables.Design.xRefDefaults.Images_OLE_ProjectGUID = "Local"
        End If
        If rdoOLEProject.Checked Then
            ParentClass.Tables.Design.xRefDefaults.Images_OLE_ProjectName = txtOLE.Text
            ParentClass.Tables.Design.xRefDefaults.Images_OLE_ProjectGUID = CStr(txtOLE.Tag)
        End If

        '=== Attribute Blocks
        Dim sBlockText As String
        ' The stored blocks are replaced wholesale, in list order, so removals made in the list
        ' take effect on save.
        ParentClass.Tables.Design.AttributeBlocks.ClearAll()
        For Each sBlockText In lstBlocks.Items
            ParentClass.Tables.Design.AttributeBlocks.Add(sBlockText)
        Next
    End Sub
    ''' <summary>
    ''' The placeholder row keeps a stored device that is missing from the device list.
    ''' </summary>
    Private Function SelectedPlotDevice(ByVal cboPlotter As ComboBox, ByVal sStoredDevice As String) As String
        ' Example: stored device "A" has no file name in the device list, so populate selects
        ' index 0, and leaving it there returns "A" unchanged. If "A" is in the list and the user
        ' picks index 0, the `FileName` check fails and the placeholder's own `FileName` text is
        ' returned.
        If cboPlotter.SelectedIndex = 0 AndAlso ParentClass.PassedObjects.PlotDeviceList.Item(sStoredDevice).FileName = "" Then Return sStoredDevice
        Return CType(cboPlotter.SelectedItem, TORVEDOR_PassedObjectsPlotRows).FileName
    End Function
#End Region
#Region "Public Methods"
    ''' <summary>
    ''' Bound only to the design name box. An empty name paints it with the highlight colour and
    ''' cancels validation, which keeps focus in the box; any text restores the normal window
    ''' colour.
    ''' </summary>
    Public Sub ValidateText(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles _
        txtDesignName.Validating
        If CType(sender, Control).Text = "" Then
            CType(sender, Control).BackColor = Color.FromKnownColor(KnownColor.InactiveCaptionText)
            e.Cancel = True
        Else
            CType(sender, Control).BackColor = Color.FromKnownColor(KnownColor.Window)
        End If
    End Sub
#End Region
#Region "Private Events"
    ''' <summary>
    ''' An empty box or text that `IsDate` accepts passes, so the later `CDate` in
    ''' `SaveFrmManageDesign` gets a convertible value or the empty string it treats as unset. Any
    ''' other text is selected and highlighted, and focus stays in the box.
    ''' </summary>
    Private Sub ValidateDate(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles _
        txtRevisionApprovedDate.Validating, txtRevisedDate.Validating
        If (CType(sender, Control).Text = "") Or (IsDate(CType(sender, Control).Text)) Then
            CType(sender, Control).BackColor = Color.FromKnownColor(KnownColor.Window)
        Else
            CType(sender, TextBox).SelectAll()
            CType(sender, Control).BackColor = Color.FromKnownColor(KnownColor.InactiveCaptionText)
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' An empty corner box is replaced with "0" rather than rejected, so that `CDec` in the save
    ''' step never receives an empty string. For example, "abc" fails `IsNumeric` and keeps focus,
    ''' while "12.5" passes.
    ''' </summary>
    Private Sub ValidateNumber(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles _
        txtTopRightY.Validating, _
        txtTopRightX.Validating, _
        txtBottomLeftY.Validating, _
        txtBottomLeftX.Validating
        If CType(sender, Control).Text = "" Then
            CType(sender, Control).Text = "0"
            CType(sender, Control).BackColor = Color.FromKnownColor(KnownColor.Window)
        ElseIf IsNumeric(CType(sender, Control).Text) Then
            CType(sender, Control).BackColor = Color.FromKnownColor(KnownColor.Window)
        Else
            CType(sender, TextBox).SelectAll()
            CType(sender, Control).BackColor = Color.FromKnownColor(KnownColor.InactiveCaptionText)
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' Prompts for a block name, rejects empty names, names with forbidden characters and
    ''' duplicates, and adds accepted names in uppercase.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim sMessage As String
        ' The array has indexes 0 to 12. Index 0 is never assigned and holds the default
        ' character, so a name containing that character is also rejected by `IndexOfAny`.
        Dim arrChars(12) As Char
        Dim sNewBlockText As String

        '=== Get new block name
        sNewBlockText = ShowInputBox("Enter new block name.", "Add Block Name", "", False, False)

        ' Only this emptiness test uses the trimmed text; a name that passes is added with its
        ' surrounding spaces kept.
        If sNewBlockText.Trim = "" Then Exit Sub

        '=== Check for invalid characters
        arrChars(1) = "<"c
        arrChars(2) = ">"c
        arrChars(3) = "/"c
        arrChars(4) = "\"c
        arrChars(5) = Chr(34)
        arrChars(6) = ":"c
        arrChars(7) = "?"c
        arrChars(8) = "*"c
        arrChars(9) = "|"c
        arrChars(10) = ","c
        arrChars(11) = "="c
        arrChars(12) = "`"c

        If sNewBlockText.IndexOfAny(arrChars) <> -1 Then
            sMessage = "Invalid character(s) in block name." & vbCrLf
            sMessage += "The following characters are not valid in block names:" & vbCrLf
            sMessage += "< > / \ " & Chr(34) & " : ? * | , = `"
            ShowAlert(sMessage, "Illegal Block Name", "OK", "", "", 1, 0)
            Exit Sub
        End If

        '=== check for existing name
        If lstBlocks.Items.Contains(sNewBlockText.ToUpper) Then
            sMessage = "You have entered a block name that is already in the list." & vbCrLf
            sMessage += "Check your block name and try again." & vbCrLf
            ShowAlert(sMessage, "Illegal Block Name", "OK", "", "", 1, 0)
            Exit Sub
        End If

        '=== Add new name
        lstBlocks.Items.Add(sNewBlockText.ToUpper)
    End Sub
    ''' <summary>
    ''' Removes only the selected entry; with nothing selected (index -1) the click does nothing.
    ''' </summary>
    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        If lstBlocks.SelectedIndex <> -1 Then
            lstBlocks.Items.RemoveAt(lstBlocks.SelectedIndex)
        End If
    End Sub
    ''' <summary>
    ''' Without Import Defaults, edits live only in the controls, so hiding is enough to discard
    ''' them. Import Defaults has already saved the form into `Tables.Design` and applied defaults,
    ''' so the design is reloaded from XML to undo that.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        If bDefaultsImportedClassDirty Then
            ParentClass.FileOps.LoadDesignXML(ParentClass.Tables.Design.Design_ID)
        End If
        bFormCancelled = True
        Me.Hide()
    End Sub
    ''' <summary>
    ''' The project list is cleared before selection so that `Row(1)` is the project just chosen.
    ''' The display name goes to the text box and the ID to its `Tag`, which the save step stores as
    ''' the DWG project GUID.
    ''' </summary>
    Private Sub btnDWG_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDWG.Click
        Dim bProjectsFound As Boolean

        ParentClass.PassedObjects.ProjectList.ClearAll()
        bProjectsFound = ParentClass.SelectProjects("", "Select Project", "Select Project for xRefs", "Select", False, False)
        If bProjectsFound Then
            txtDWG.Text = ParentClass.PassedObjects.ProjectList.Row(1).DisplayName
            txtDWG.Tag = ParentClass.PassedObjects.ProjectList.Row(1).ID
        End If
    End Sub
    ''' <summary>
    ''' Same selection flow as the DWG button, storing the chosen project for the font xRef setting.
    ''' </summary>
    Private Sub btnFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFont.Click
        Dim bProjectsFound As Boolean

        ParentClass.PassedObjects.ProjectList.ClearAll()
        bProjectsFound = ParentClass.SelectProjects("", "Select Project", "Select Project for xRefs", "Select", False, False)
        If bProjectsFound Then
            txtFont.Text = ParentClass.PassedObjects.ProjectList.Row(1).DisplayName
            txtFont.Tag = ParentClass.PassedObjects.ProjectList.Row(1).ID
        End If
    End Sub
    ''' <summary>
    ''' Saving first keeps the user's unsaved edits in the record before `ApplyDefaults` changes it.
    ''' The dirty flag lets Cancel reload the file to undo both steps, and repopulating shows the
    ''' merged result.
    ''' </summary>
    Private Sub btnImportDefaults_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnImportDefaults.Click
        SaveFrmManageDesign()
        bDefaultsImportedClassDirty = True
        ParentClass.Tables.Design.ApplyDefaults( _
            ParentClass.Settings.Defaults.ApplyDefaultsDiscardCurrentRegion, _
            ParentClass.Settings.Defaults.ApplyDefaultsDiscardCurrentPlotSettings)
        PopulateFrmManageDesign()
    End Sub
    ''' <summary>
    ''' The empty-name check is repeated here because focus may never have entered the name box, so
    ''' its Validating handler may not have run.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        '=== Make sure we have a design name
        If txtDesignName.Text = "" Then
            txtDesignName.Focus()
            Exit Sub
        End If

        '=== Write data back to class
        SaveFrmManageDesign()

        '=== Save class to file
        ParentClass.FileOps.SaveDesignXML()

        Me.Hide()
    End Sub
    Private Sub btnOLE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOLE.Click
        Dim bProjectsFound As Boolean

        ParentClass.PassedObjects.ProjectList.ClearAll()
        bProjectsFound = ParentClass.SelectProjects("", "Select Project", "Select Project for xRefs", "Select", False, False)
        If bProjectsFound Then
            txtOLE.Text = ParentClass.PassedObjects.ProjectList.Row(1).DisplayName
            txtOLE.Tag = ParentClass.PassedObjects.ProjectList.Row(1).ID
        End If
    End Sub
    Private Sub btnPlotStyle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPlotStyle.Click
        Dim bProjectsFound As Boolean

        ParentClass.PassedObjects.ProjectList.ClearAll()
        bProjectsFound = ParentClass.SelectProjects("", "Select Project", "Select Project for xRefs", "Select", False, False)
        If bProjectsFound Then
            txtPlotStyle.Text = ParentClass.PassedObjects.ProjectList.Row(1).DisplayName
            txtPlotStyle.Tag = ParentClass.PassedObjects.ProjectList.Row(1).ID
        End If
    End Sub
    ''' <summary>
    ''' Seeds the calendar from the box when its text is a valid date, otherwise from today. `Top`
    ''' positions the calendar beside the Revised Date row, and `Tag` records which date field
    ''' opened it.
    ''' </summary>
    Private Sub btnRevisedDate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRevisedDate.Click
        If IsDate(txtRevisedDate.Text) Then
            mcDate.SetDate(CDate(txtRevisedDate.Text))
        Else
            mcDate.SetDate(Date.Today)
        End If
        mcDate.MaxSelectionCount = 1
        mcDate.Top = 184
        mcDate.Tag = "RevisedDate"
        mcDate.BringToFront()
        mcDate.Visible = True
        mcDate.Focus()
    End Sub
    ''' <summary>
    ''' Same as the Revised Date button, but positioned lower and tagged for the approved date.
    ''' </summary>
    Private Sub btnRevisionApprovedDate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRevisionApprovedDate.Click
        If IsDate(txtRevisionApprovedDate.Text) Then
            mcDate.SetDate(CDate(txtRevisionApprovedDate.Text))
        Else
            mcDate.SetDate(Date.Today)
        End If
        mcDate.MaxSelectionCount = 1
        mcDate.Top = 240
        mcDate.Tag = "ApprovedDate"
        mcDate.BringToFront()
        mcDate.Visible = True
        mcDate.Focus()
    End Sub
    ''' <summary>
    ''' Copies the corners held in `PassedObjects.Window` into the four boxes and selects the Window
    ''' option. The design itself changes only when the form is saved.
    ''' </summary>
    Private Sub btnWindow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWindow.Click
        txtBottomLeftX.Text = CStr(ParentClass.PassedObjects.Window.Corner_Bottom_LeftX)
        txtBottomLeftY.Text = CStr(ParentClass.PassedObjects.Window.Corner_Bottom_LeftY)
        txtTopRightX.Text = CStr(ParentClass.PassedObjects.Window.Corner_Top_RightX)
        txtTopRightY.Text = CStr(ParentClass.PassedObjects.Window.Corner_Top_RightY)
        rdoWindow.Select()
    End Sub
    ''' <summary>
    ''' Keeps the printable monochrome and colour defaults from both being checked, but only when
    ''' the monochrome box changes; checking the colour box does not clear the monochrome one.
    ''' </summary>
    Private Sub chkPrintableDefault_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPrintableDefault.CheckedChanged
        If chkPrintableDefault.Checked AndAlso chkPrintableDefaultColor.Checked Then chkPrintableDefaultColor.Checked = False
    End Sub
    ''' <summary>
    ''' Same one-way rule for the viewable monochrome and colour default boxes.
    ''' </summary>
    Private Sub chkViewableDefault_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkViewableDefault.CheckedChanged
        If chkViewableDefault.Checked AndAlso chkViewableDefaultColor.Checked Then chkViewableDefaultColor.Checked = False
    End Sub
    ''' <summary>
    ''' Releases the tooltip created lazily by the populate step, if one was ever created.
    ''' </summary>
    Private Sub frmManageDesign_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
        If oPlotToolTip IsNot Nothing Then oPlotToolTip.Dispose()
    End Sub
#End Region
End Class
