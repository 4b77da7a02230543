' Shows one sheet record from the parent's design tables in a dialog where it can be edited, then
' writes the edits back into that same in-memory record. On load the form fills every control from
' the record picked by SheetKey and from the parent's passed-object lists, so ParentClass and
' SheetKey must both be set before the form loads. OK copies the controls into the record and
' saves the design XML. Import Defaults copies the controls into the record, applies the stored
' defaults to it and refills the form. Cancel reloads the design XML only when defaults were
' imported, because that is the only path that changes the shared tables before OK. The form hides
' rather than closes, so the caller can read FormCancelled afterwards.
#Region "Imports"
Imports DFMcore
#End Region

Friend Class frmManageSheet
  Inherits System.Windows.Forms.Form

#Region "Class and Local Stub Properties"

  ''' <summary>
  ''' Holds the parent object; all reads and writes of tables, lists, settings and file operations
  ''' go through it.
  ''' </summary>
  Private oParent As TORVEDOR_AutoCAD

  ''' <summary>
  ''' Must be assigned before the form loads, since the Load handler reads Tables and PassedObjects
  ''' through it straight away.
  ''' </summary>
  Public Property ParentClass() As TORVEDOR_AutoCAD
    Get
      Return oParent
    End Get
    Set(ByVal Value As TORVEDOR_AutoCAD)
      oParent = Value
    End Set
  End Property

  ''' <summary>
  ''' Used at load to fetch the embedded background image and to check the form's position.
  ''' </summary>
  Private Functions As New TORVEDOR_Functions
  Private Constants As TORVEDOR_Constants

  ''' <summary>
  ''' Key into Tables.Sheets; every read and write in this form indexes the sheet record with it, so
  ''' it must name an existing sheet before load.
  ''' </summary>
  Friend Property SheetKey() As String
    Get
      Return sSheetKey
    End Get
    Set(ByVal Value As String)
      sSheetKey = Value
    End Set
  End Property
  Private sSheetKey As String = ""

  ''' <summary>
  ''' Set to True only by Cancel, and OK leaves it False; the caller reads it after the form hides.
  ''' </summary>
  Public ReadOnly Property FormCancelled() As Boolean
    Get
      Return bFormCancelled
    End Get
  End Property
  Private bFormCancelled As Boolean = False
  ''' <summary>
  ''' Set once Import Defaults has written into the shared sheet record, so Cancel knows the
  ''' in-memory tables must be reloaded to undo that.
  ''' </summary>
  Private bDefaultsImportedClassDirty As Boolean = False
  ''' <summary>
  ''' Lets the Activated handler focus the sheet number box on the first activation only.
  ''' </summary>
  Private bFormLoaded As Boolean = False
  Private oToolTip As ToolTip

#End Region

  Public Sub New()
    InitializeComponent()
  End Sub

#Region "Form procedures"

  ''' <summary>
  ''' Fills every control from the sheet record. It runs at load and again after Import Defaults, so
  ''' it clears and rebuilds each combo list rather than appending to it. Each combo gets a
  ''' placeholder row at index 0, and stored values are matched against items by display text with
  ''' FindStringExact.
  ''' </summary>
  Private Sub PopulateFrmManageSheet()
    
    Dim iCtr As Integer

    ' The tooltip is rebuilt on each fill so that tips set by an earlier fill do not linger on
    ' combos whose values are now found.
    If oToolTip IsNot Nothing Then oToolTip.Dispose()
    oToolTip = New ToolTip()
    Dim thisToolTip As ToolTip = oToolTip
    txtDesignName.Text = ParentClass.Tables.Design.Design_Name

    ' The root file is found through the sheet's Root_File_ID; its Plot_Style_Type later filters
    ' the plot style lists.
    txtRootFile.Text = ParentClass.Tables.RootFiles.Item(ParentClass.Tables.Sheets.Item(Me.SheetKey).Root_File_ID).Root_File_Path
    ' The placeholder has an empty Handle, so saving while it is selected stores "" as Tab_ID.
    Dim LayoutRow As New TORVEDOR_PassedObjectsLayoutModelTabsRow
    LayoutRow.Name = " None Selected -or- Missing"
    LayoutRow.Handle = ""
    With cboLayoutModelTab
      .Items.Clear()
      .Items.Add(LayoutRow)
    End With
    LayoutRow = Nothing
    ' The layout list is read with indices 1 through Count; an empty list leaves only the
    ' placeholder.
    For iCtr = 1 To ParentClass.PassedObjects.LayoutModelTabList.Count
      cboLayoutModelTab.Items.Add(ParentClass.PassedObjects.LayoutModelTabList(iCtr))
    Next iCtr

    ' Tab_ID is used as the key into the layout list. An empty Name falls back to the placeholder
    ' text, which is always present at index 0.
    Dim sTxt As String = ParentClass.PassedObjects.LayoutModelTabList.Item(ParentClass.Tables.Sheets.Item(Me.SheetKey).Tab_ID).Name
    If sTxt = "" Then sTxt = " None Selected -or- Missing"
    cboLayoutModelTab.SelectedIndex = cboLayoutModelTab.FindStringExact(sTxt)

    txtSheetNumber.Text = ParentClass.Tables.Sheets.Item(Me.SheetKey).Sheet_Number
    txtSheetDescription.Text = ParentClass.Tables.Sheets.Item(Me.SheetKey).Sheet_Description

    ' A Sheet_Area value matching none of the four cases leaves the radio buttons as they already
    ' were.
    Select Case ParentClass.Tables.Sheets.Item(Me.SheetKey).SheetArea.Sheet_Area
      Case "LayoutLimits"
        rdoLayoutLimits.Checked = True
      Case "Extents"
        rdoExtents.Checked = True
      Case "UsePageSetup"
        rdoPageSetup.Checked = True
      Case "Window"
        rdoWindow.Checked = True
    End Select

    txtBottomLeftX.Text = ParentClass.Tables.Sheets.Item(Me.SheetKey).SheetArea.Corner_Bottom_LeftX
    txtBottomLeftY.Text = ParentClass.Tables.Sheets.Item(Me.SheetKey).SheetArea.Corner_Bottom_LeftY
    txtTopRightX.Text = ParentClass.Tables.Sheets.Item(Me.SheetKey).SheetArea.Corner_Top_RightX
    txtTopRightY.Text = ParentClass.Tables.Sheets.Item(Me.SheetKey).SheetArea.Corner_Top_RightY

    ' One placeholder row object is shared by all eight plot combos. Unlike the layout
    ' placeholder, saving it stores its FileName text " None Selected -or- Missing", not an empty
    ' string.
    Dim PlotterRow As New TORVEDOR_PassedObjectsPlotRows
    cboPrintablePlotter.Items.Clear()
    cboViewablePlotter.Items.Clear()
    cboPrintablePlotterColor.Items.Clear()
    cboViewablePlotterColor.Items.Clear()
    cboPrintablePlotStyleTable.Items.Clear()
    cboViewablePlotStyleTable.Items.Clear()
    cboPrintablePlotStyleTableColor.Items.Clear()
    cboViewablePlotStyleTableColor.Items.Clear()

    PlotterRow.FileName = " None Selected -or- Missing"
    PlotterRow.FullPath = ""
    cboPrintablePlotter.Items.Add(PlotterRow)
    cboViewablePlotter.Items.Add(PlotterRow)
    cboPrintablePlotterColor.Items.Add(PlotterRow)
    cboViewablePlotterColor.Items.Add(PlotterRow)
    cboPrintablePlotStyleTable.Items.Add(PlotterRow)
    cboViewablePlotStyleTable.Items.Add(PlotterRow)
    cboPrintablePlotStyleTableColor.Items.Add(PlotterRow)
    cboViewablePlotStyleTableColor.Items.Add(PlotterRow)
    PlotterRow = Nothing

    ' The same device list feeds all four plotter combos, for printable and viewable, monochrome
    ' and colour.
    For iCtr = 1 To ParentClass.PassedObjects.PlotDeviceList.Count
      cboPrintablePlotter.Items.Add(ParentClass.PassedObjects.PlotDeviceList(iCtr))
      cboViewablePlotter.Items.Add(ParentClass.PassedObjects.PlotDeviceList(iCtr))
      cboPrintablePlotterColor.Items.Add(ParentClass.PassedObjects.PlotDeviceList(iCtr))
      cboViewablePlotterColor.Items.Add(ParentClass.PassedObjects.PlotDeviceList(iCtr))
    Next iCtr

    ' Plot styles are filtered by the root file's Plot_Style_Type, with the extension compared in
    ' upper case. For example, under "CTB" a file named Mono.ctb becomes MONO.CTB and is kept. Any
    ' other type value adds nothing, so the style combos hold only the placeholder.
    For iCtr = 1 To ParentClass.PassedObjects.PlotStyleList.Count
      Select Case ParentClass.Tables.RootFiles.Item(ParentClass.Tables.Sheets.Item(Me.SheetKey).Root_File_ID).Plot_Style_Type
        Case "CTB"
          If ParentClass.PassedObjects.PlotStyleList(iCtr).FileName.ToUpper.EndsWith(".CTB") Then
            cboPrintablePlotStyleTable.Items.Add(ParentClass.PassedObjects.PlotStyleList(iCtr))
            cboViewablePlotStyleTable.Items.Add(ParentClass.PassedObjects.PlotStyleList(iCtr))
            cboPrintablePlotStyleTableColor.Items.Add(ParentClass.PassedObjects.PlotStyleList(iCtr))
            cboViewablePlotStyleTableColor.Items.Add(ParentClass.PassedObjects.PlotStyleList(iCtr))
          End If
        Case "STB"
          If ParentClass.PassedObjects.PlotStyleList(iCtr).FileName.ToUpper.EndsWith(".STB") Then
            cboPrintablePlotStyleTable.Items.Add(ParentClass.PassedObjects.PlotStyleList(iCtr))
            cboViewablePlotStyleTable.Items.Add(ParentClass.PassedObjects.PlotStyleList(iCtr))
            cboPrintablePlotStyleTableColor.Items.Add(ParentClass.PassedObjects.PlotStyleList(iCtr))
            cboViewablePlotStyleTableColor.Items.Add(ParentClass.PassedObjects.PlotStyleList(iCtr))
          End If
      End Select
    Next

    ' The stored device value is used as the key into PlotDeviceList to get a FileName. If that is
    ' empty or not in the combo, the placeholder is selected and the stored value is shown as a
    ' tooltip so the user can still see it. The same pattern repeats for all eight combos.
    sTxt = ParentClass.PassedObjects.PlotDeviceList.Item(ParentClass.Tables.Sheets.Item(Me.SheetKey).PlotDetails.Printable_Monochrome_PlotDevice).FileName
    If (sTxt = "") Or (cboPrintablePlotter.FindStringExact(sTxt) = -1) Then
      sTxt = " None Selected -or- Missing" : thisToolTip.SetToolTip(cboPrintablePlotter, ParentClass.Tables.Sheets.Item(Me.SheetKey).PlotDetails.Printable_Monochrome_PlotDevice)
    End If
    cboPrintablePlotter.SelectedIndex = cboPrintablePlotter.FindStringExact(sTxt)

    ' The check for a missing name matters most for styles, because a stored table whose extension
    ' does not fit the root file's type was filtered out above.
    sTxt = ParentClass.PassedObjects.PlotStyleList.Item(ParentClass.Tables.Sheets.Item(Me.SheetKey).PlotDetails.Printable_Monochrome_PlotStyleTable).FileName
    If sTxt = "" Or cboPrintablePlotStyleTable.FindStringExact(sTxt) = -1 Then
      sTxt = " None Selected -or- Missing" : thisToolTip.SetToolTip(cboPrintablePlotStyleTable, ParentClass.Tables.Sheets.Item(Me.SheetKey).PlotDetails.Printable_Monochrome_PlotStyleTable)
    End If
    cboPrintablePlotStyleTable.SelectedIndex = cboPrintablePlotStyleTable.FindStringExact(sTxt)


    sTxt = ParentClass.PassedObjects.PlotDeviceList.Item(ParentClass.Tables.Sheets.Item(Me.SheetKey).PlotDetails.Viewable_Monochrome_PlotDevice).FileName
    If sTxt = "" Or cboViewablePlotter.FindStringExact(sTxt) = -1 Then
      sTxt = " None Selected -or- Missing" : thisToolTip.SetToolTip(cboViewablePlotter, ParentClass.Tables.Sheets.Item(Me.SheetKey).PlotDetails.Viewable_Monochrome_PlotDevice)
    End If
    cboViewablePlotter.SelectedIndex = cboViewablePlotter.FindStringExact(sTxt)

    sTxt = ParentClass.PassedObjects.PlotStyleList.Item(ParentClass.Tables.Sheets.Item(Me.SheetKey).PlotDetails.Viewable_Monochrome_PlotStyleTable).FileName
    If sTxt = "" Or cboViewablePlotStyleTable.FindStringExact(sTxt) = -1 Then
      sTxt = " None Selected -or- Missing" : thisToolTip.SetToolTip(cboViewablePlotStyleTable, ParentClass.Tables.Sheets.Item(Me.SheetKey).PlotDetails.Viewable_Monochrome_PlotStyleTable)
    End If
    cboViewablePlotStyleTable.SelectedIndex = cboViewablePlotStyleTable.FindStringExact(sTxt)


    sTxt = ParentClass.PassedObjects.PlotDeviceList.Item(ParentClass.Tables.Sheets.Item(Me.SheetKey).PlotDetails.Printable_Color_PlotDevice).FileName
    If sTxt = "" Or cboPrintablePlotterColor.FindStringExact(sTxt) = -1 Then
      sTxt = " None Selected -or- Missing" : thisToolTip.SetToolTip(cboPrintablePlotterColor, ParentClass.Tables.Sheets.Item(Me.SheetKey).PlotDetails.Printable_Color_PlotDevice)
    End If
    cboPrintablePlotterColor.SelectedIndex = cboPrintablePlotterColor.FindStringExact(sTxt)

    sTxt = ParentClass.PassedObjects.PlotStyleList.Item(ParentClass.Tables.Sheets.Item(Me.SheetKey).PlotDetails.Printable_Color_PlotStyleTable).FileName
    If sTxt = "" Or cboPrintablePlotStyleTableColor.FindStringExact(sTxt) = -1 Then
      sTxt = " None Selected -or- Missing" : thisToolTip.SetToolTip(cboPrintablePlotStyleTableColor, ParentClass.Tables.Sheets.Item(Me.SheetKey).PlotDetails.Printable_Color_PlotStyleTable)
    End If
    cboPrintablePlotStyleTableColor.SelectedIndex = cboPrintablePlotStyleTableColor.FindStringExact(sTxt)

    sTxt = ParentClass.PassedObjects.PlotDeviceList.Item(ParentClass.Tables.Sheets.Item(Me.SheetKey).PlotDetails.Viewable_Color_PlotDevice).FileName
    If sTxt = "" Or cboViewablePlotterColor.FindStringExact(sTxt) = -1 Then
      sTxt = " None Selected -or- Missing" : thisToolTip.SetToolTip(cboViewablePlotterColor, ParentClass.Tables.Sheets.Item(Me.SheetKey).PlotDetails.Viewable_Color_PlotDevice)
    End If
    cboViewablePlotterColor.SelectedIndex = cboViewablePlotterColor.FindStringExact(sTxt)

    sTxt = ParentClass.PassedObjects.PlotStyleList.Item(ParentClass.Tables.Sheets.Item(Me.SheetKey).PlotDetails.Viewable_Color_PlotStyleTable).FileName
    If sTxt = "" Or cboViewablePlotStyleTableColor.FindStringExact(sTxt) = -1 Then
      sTxt = " None Selected -or- Missing" : thisToolTip.SetToolTip(cboViewablePlotStyleTableColor, ParentClass.Tables.Sheets.Item(Me.SheetKey).PlotDetails.Viewable_Color_PlotStyleTable)
    End If
    cboViewablePlotStyleTableColor.SelectedIndex = cboViewablePlotStyleTableColor.FindStringExact(sTxt)

    ' Setting these boxes fires the CheckedChanged handlers below. If a record has both the
    ' monochrome and the colour default set, the colour box is set later and unchecks the
    ' monochrome box, so only the colour default stays checked.
    chkPrintableUsePageSetup.Checked = ParentClass.Tables.Sheets.Item(Me.SheetKey).PlotDetails.Printable_Monochrome_UsePageSetup
    chkPrintableDefault.Checked = ParentClass.Tables.Sheets.Item(Me.SheetKey).PlotDetails.Printable_Monochrome_MakeDefault
    chkViewableUsePageSetup.Checked = ParentClass.Tables.Sheets.Item(Me.SheetKey).PlotDetails.Viewable_Monochrome_UsePageSetup
    chkViewableDefault.Checked = ParentClass.Tables.Sheets.Item(Me.SheetKey).PlotDetails.Viewable_Monochrome_MakeDefault

    chkPrintableUsePageSetupColor.Checked = ParentClass.Tables.Sheets.Item(Me.SheetKey).PlotDetails.Printable_Color_UsePageSetup
    chkPrintableDefaultColor.Checked = ParentClass.Tables.Sheets.Item(Me.SheetKey).PlotDetails.Printable_Color_MakeDefault
    chkViewableUsePageSetupColor.Checked = ParentClass.Tables.Sheets.Item(Me.SheetKey).PlotDetails.Viewable_Color_UsePageSetup
    chkViewableDefaultColor.Checked = ParentClass.Tables.Sheets.Item(Me.SheetKey).PlotDetails.Viewable_Color_MakeDefault

  End Sub

  ''' <summary>
  ''' Copies every control back into the shared sheet record in memory only; nothing is written to
  ''' disk here. Each combo must have a selected item, since a field of the selected row is read
  ''' directly.
  ''' </summary>
  Private Sub SaveFrmManageSheet()

    ParentClass.Tables.Sheets.Item(Me.SheetKey).Tab_ID = DirectCast(cboLayoutModelTab.SelectedItem, TORVEDOR_PassedObjectsLayoutModelTabsRow).Handle

    ParentClass.Tables.Sheets.Item(Me.SheetKey).Sheet_Number = Me.txtSheetNumber.Text
    ParentClass.Tables.Sheets.Item(Me.SheetKey).Sheet_Description = Me.txtSheetDescription.Text

    ' If no radio button is checked, Sheet_Area keeps its previous value.
    If rdoLayoutLimits.Checked = True Then ParentClass.Tables.Sheets.Item(Me.SheetKey).SheetArea.Sheet_Area = "LayoutLimits"
    If rdoExtents.Checked = True Then ParentClass.Tables.Sheets.Item(Me.SheetKey).SheetArea.Sheet_Area = "Extents"
    If rdoPageSetup.Checked = True Then ParentClass.Tables.Sheets.Item(Me.SheetKey).SheetArea.Sheet_Area = "UsePageSetup"
    If rdoWindow.Checked = True Then ParentClass.Tables.Sheets.Item(Me.SheetKey).SheetArea.Sheet_Area = "Window"

    ' Corners are stored as the box text; ValidateNumber keeps that text numeric, or "0" when left
    ' empty.
    ParentClass.Tables.Sheets.Item(Me.SheetKey).SheetArea.Corner_Bottom_LeftX = Me.txtBottomLeftX.Text
    ParentClass.Tables.Sheets.Item(Me.SheetKey).SheetArea.Corner_Bottom_LeftY = Me.txtBottomLeftY.Text
    ParentClass.Tables.Sheets.Item(Me.SheetKey).SheetArea.Corner_Top_RightX = Me.txtTopRightX.Text
    ParentClass.Tables.Sheets.Item(Me.SheetKey).SheetArea.Corner_Top_RightY = Me.txtTopRightY.Text
    
    ' Only FileName is stored, and PopulateFrmManageSheet later uses it as the key into
    ' PlotDeviceList.
    ParentClass.Tables.Sheets.Item(Me.SheetKey).PlotDetails.Printable_Monochrome_PlotDevice = DirectCast(cboPrintablePlotter.SelectedItem, TORVEDOR_PassedObjectsPlotRows).FileName
    ParentClass.Tables.Sheets.Item(Me.SheetKey).PlotDetails.Printable_Monochrome_PlotStyleTable = DirectCast(cboPrintablePlotStyleTable.SelectedItem, TORVEDOR_PassedObjectsPlotRows).FileName
    ParentClass.Tables.Sheets.Item(Me.SheetKey).PlotDetails.Printable_Monochrome_UsePageSetup = chkPrintableUsePageSetup.Checked
    ParentClass.Tables.Sheets.Item(Me.SheetKey).PlotDetails.Printable_Monochrome_MakeDefault = chkPrintableDefault.Checked

    ParentClass.Tables.Sheets.Item(Me.SheetKey).PlotDetails.Viewable_Monochrome_PlotDevice = DirectCast(Me.cboViewablePlotter.SelectedItem, TORVEDOR_PassedObjectsPlotRows).FileName
    ParentClass.Tables.Sheets.Item(Me.SheetKey).PlotDetails.Viewable_Monochrome_PlotStyleTable = DirectCast(cboViewablePlotStyleTable.SelectedItem, TORVEDOR_PassedObjectsPlotRows).FileName
    ParentClass.Tables.Sheets.Item(Me.SheetKey).PlotDetails.Viewable_Monochrome_UsePageSetup = chkViewableUsePageSetup.Checked
    ParentClass.Tables.Sheets.Item(Me.SheetKey).PlotDetails.Viewable_Monochrome_MakeDefault = chkViewableDefault.Checked

    ParentClass.Tables.Sheets.Item(Me.SheetKey).PlotDetails.Printable_Color_PlotDevice = DirectCast(cboPrintablePlotterColor.SelectedItem, TORVEDOR_PassedObjectsPlotRows).FileName
    ParentClass.Tables.Sheets.Item(Me.SheetKey).PlotDetails.Printable_Color_PlotStyleTable = DirectCast(cboPrintablePlotStyleTableColor.SelectedItem, TORVEDOR_PassedObjectsPlotRows).FileName
    ParentClass.Tables.Sheets.Item(Me.SheetKey).PlotDetails.Printable_Color_UsePageSetup = chkPrintableUsePageSetupColor.Checked
    ParentClass.Tables.Sheets.Item(Me.SheetKey).PlotDetails.Printable_Color_MakeDefault = Me.chkPrintableDefaultColor.Checked

    ParentClass.Tables.Sheets.Item(Me.SheetKey).PlotDetails.Viewable_Color_PlotDevice = DirectCast(cboViewablePlotterColor.SelectedItem, TORVEDOR_PassedObjectsPlotRows).FileName
    ParentClass.Tables.Sheets.Item(Me.SheetKey).PlotDetails.Viewable_Color_PlotStyleTable = DirectCast(cboViewablePlotStyleTableColor.SelectedItem, TORVEDOR_PassedObjectsPlotRows).FileName
    ParentClass.Tables.Sheets.Item(Me.SheetKey).PlotDetails.Viewable_Color_UsePageSetup = chkViewableUsePageSetupColor.Checked
    ParentClass.Tables.Sheets.Item(Me.SheetKey).PlotDetails.Viewable_Color_MakeDefault = chkViewableDefaultColor.Checked

  End Sub

  ''' <summary>
  ''' Wired only to the sheet number box. Empty text cancels validation, which keeps focus in the
  ''' box and marks it with the highlight colour; any other text restores the window colour.
  ''' </summary>
  Public Sub ValidateText(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtSheetNumber.Validating
    If DirectCast(sender, Control).Text = "" Then
      DirectCast(sender, Control).BackColor = Color.FromKnownColor(System.Drawing.KnownColor.InactiveCaptionText)
      e.Cancel = True
    Else
      DirectCast(sender, Control).BackColor = Color.FromKnownColor(System.Drawing.KnownColor.Window)
    End If
  End Sub

  ''' <summary>
  ''' Empty text becomes "0" and is accepted. Text that IsNumeric accepts, such as "12.5", passes.
  ''' Anything else, such as "abc", is selected and highlighted, and validation is cancelled so
  ''' focus stays in the box.
  ''' </summary>
  Private Sub ValidateNumber(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtBottomLeftX.Validating, txtBottomLeftY.Validating, txtTopRightY.Validating, txtTopRightX.Validating
    If DirectCast(sender, Control).Text = "" Then
      DirectCast(sender, Control).Text = "0"
      DirectCast(sender, Control).BackColor = Color.FromKnownColor(System.Drawing.KnownColor.Window)
    ElseIf IsNumeric(DirectCast(sender, Control).Text) Then
      DirectCast(sender, Control).BackColor = Color.FromKnownColor(System.Drawing.KnownColor.Window)
    Else
      ' SelectAll needs the TextBox type; the four handled controls are text boxes.
      DirectCast(sender, TextBox).SelectAll()
      DirectCast(sender, Control).BackColor = Color.FromKnownColor(System.Drawing.KnownColor.InactiveCaptionText)
      e.Cancel = True
    End If
  End Sub

  ''' <summary>
  ''' Without an import, the record is untouched because saving happens only on OK. After an import
  ''' the record was already changed, so the design is reloaded from XML by its Design_ID.
  ''' </summary>
  Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
    If bDefaultsImportedClassDirty = True Then
      ParentClass.FileOps.LoadDesignXML(ParentClass.Tables.Design.Design_ID)
    End If
    bFormCancelled = True
    Hide()
  End Sub

  ''' <summary>
  ''' The form is saved first so current edits become the base the defaults apply to. The dirty flag
  ''' is set before the record changes, and the form is refilled so the result shows. The two
  ''' settings decide whether the current region and plot settings are discarded.
  ''' </summary>
  Private Sub btnImportDefaults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImportDefaults.Click
    SaveFrmManageSheet()
    bDefaultsImportedClassDirty = True
    ParentClass.Tables.Sheets.ApplyDefaults(Me.SheetKey, ParentClass.Settings.Defaults.ApplyDefaultsDiscardCurrentRegion, ParentClass.Settings.Defaults.ApplyDefaultsDiscardCurrentPlotSettings)
    PopulateFrmManageSheet()
  End Sub

  Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
    ' Validation can be skipped, for example when the button is clicked without the box losing
    ' focus, so an empty sheet number is checked again here and focus sent back to the box.
    If Me.txtSheetNumber.Text = "" Then Me.txtSheetNumber.Focus() : Exit Sub
    SaveFrmManageSheet()
    ' Persists the whole design, including any defaults imported earlier in this session.
    ParentClass.FileOps.SaveDesignXML()
    Hide()
  End Sub

  ''' <summary>
  ''' Copies the corners held in the parent's Window object into the four boxes and moves focus to
  ''' the Window option.
  ''' </summary>
  Private Sub btnWindow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWindow.Click
    txtBottomLeftX.Text = ParentClass.PassedObjects.Window.Corner_Bottom_LeftX
    txtBottomLeftY.Text = ParentClass.PassedObjects.Window.Corner_Bottom_LeftY
    txtTopRightX.Text = ParentClass.PassedObjects.Window.Corner_Top_RightX
    txtTopRightY.Text = ParentClass.PassedObjects.Window.Corner_Top_RightY
    rdoWindow.Select()
  End Sub

  ''' <summary>
  ''' These four handlers keep the monochrome and colour default boxes of each group from both
  ''' staying checked: checking one clears its partner.
  ''' </summary>
  Private Sub chkPrintableDefault_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPrintableDefault.CheckedChanged
    If chkPrintableDefault.Checked = True AndAlso chkPrintableDefaultColor.Checked = True Then chkPrintableDefaultColor.Checked = False
  End Sub
  Private Sub chkViewableDefault_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkViewableDefault.CheckedChanged
    If chkViewableDefault.Checked = True AndAlso chkViewableDefaultColor.Checked = True Then chkViewableDefaultColor.Checked = False
  End Sub
  Private Sub chkPrintableDefaultColor_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPrintableDefaultColor.CheckedChanged
    If chkPrintableDefaultColor.Checked = True AndAlso chkPrintableDefault.Checked = True Then chkPrintableDefault.Checked = False
  End Sub
  Private Sub chkViewableDefaultColor_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkViewableDefaultColor.CheckedChanged
    If chkViewableDefaultColor.Checked = True AndAlso chkViewableDefault.Checked = True Then chkViewableDefault.Checked = False
  End Sub

  ''' <summary>
  ''' Activated fires on every activation; the flag limits the initial focus to the first time.
  ''' </summary>
  Private Sub frmManageSheet_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
    If bFormLoaded = False Then txtSheetNumber.Focus() : bFormLoaded = True
  End Sub

  ''' <summary>
  ''' The form is filled before ValidateFormPosition runs, so position is checked after the controls
  ''' hold their data.
  ''' </summary>
  Private Sub frmManageSheet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Me.BackgroundImage = Functions.UI.GetEmbeddedImage("BackdropTexture.gif")
    PopulateFrmManageSheet()
    Functions.UI.ValidateFormPosition(Me)
  End Sub

#End Region

End Class
