Imports DFMcore
Imports DFMcore.TORVEDOR_Functions
Imports DFMcore.TORVEDOR_Tables
Imports DFMcore.TORVEDOR_Settings
Imports DFMcore.TORVEDOR_Constants
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Nodes

''' <summary>
''' Modal picker whose results are returned through ParentClass.PassedObjects. Selecting or
''' cancelling hides the form rather than closing it, so the caller can still read the lists
''' afterwards.
''' </summary>
Friend Class frmSelectByType
    Inherits System.Windows.Forms.Form


#Region " Classes "

    ''' <summary>
    ''' Orders sheet rows by Sheet_Number compared as text, so "10" sorts before "9".
    ''' btnSelect_Click uses it so the calling module receives sheets in this order.
    ''' </summary>
    Public Class CompareSheetBySheetNumber : Implements IComparer
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
            ' Allow the sort to account for sheet numbers which may be strings
            Dim iResult As Int32

            Dim xSheet As TORVEDOR_TablesSheetsRow
            Dim ySheet As TORVEDOR_TablesSheetsRow

            ' Only sheet rows can be compared; any other object type throws instead of returning
            ' an ordering.
            If Not TypeOf x Is TORVEDOR_TablesSheetsRow OrElse Not TypeOf y Is TORVEDOR_TablesSheetsRow Then
                Throw New ArgumentException("The objects to compare must be of type 'TORVEDOR_TablesSheetsRow'")
            End If

            xSheet = CType(x, TORVEDOR_TablesSheetsRow)
            ySheet = CType(y, TORVEDOR_TablesSheetsRow)

            ' iResult starts at 0, so the result is exactly the string comparison.
            iResult = iResult + xSheet.Sheet_Number.ToString.CompareTo(ySheet.Sheet_Number.ToString)

            Return iResult

        End Function
    End Class

#End Region

    Dim oParent As TORVEDOR_AutoCAD
    Dim Functions As New TORVEDOR_Functions
    Dim Constants As New TORVEDOR_Constants
    Dim DFMex As New TORVEDOR_Exception

#Region " Properties "

    Public Property ParentClass() As TORVEDOR_AutoCAD
        Set(ByVal Value As TORVEDOR_AutoCAD)
            oParent = Value
        End Set
        Get
            Return oParent
        End Get
    End Property

    Private sSelectType As String = ""
    Private bSelectTypeIsDesign As Boolean = False
    Private bSelectTypeIsSheet As Boolean = False
    Private bSelectTypeIsFileSheet As Boolean = False
    Private sProductID As String = ""
    Private sFolderID As String = ""
    Private sDesignID As String = ""

    ''' <summary>
    ''' Only the first valid value ("Design", "Sheet" or "FileSheet") is kept, and it sets the
    ''' matching bSelectTypeIs flag. An unknown value resets the field to "" so a later set can
    ''' still succeed. Set it before the form loads, because Load reads the flags to lay out the
    ''' trees.
    ''' </summary>
    Public Property SelectType() As String
        Set(ByVal Value As String)
            If sSelectType = "" Then ' allow only one set
                sSelectType = Value
                Select Case Value
                    Case "Design"
                        bSelectTypeIsDesign = True
                    Case "Sheet"
                        bSelectTypeIsSheet = True
                    Case "FileSheet"
                        bSelectTypeIsFileSheet = True
                    Case Else
                        sSelectType = "" ' reset for error
                End Select
            End If
        End Set
        Get
            Return sSelectType
        End Get
    End Property

    Private bAllowMultiSelect As Boolean

    ''' <summary>
    ''' Read when the trees are initialized in Load, so changing it after the form is shown does not
    ''' change how the trees are set up.
    ''' </summary>
    Public Property AllowMultiSelect() As Boolean
        Set(ByVal Value As Boolean)
            bAllowMultiSelect = Value
        End Set
        Get
            Return bAllowMultiSelect
        End Get
    End Property

    Private bAllowViewingOfFileSharingDocs As Boolean

    Public Property AllowViewingOfFileSharingDocs() As Boolean
        Set(ByVal Value As Boolean)
            bAllowViewingOfFileSharingDocs = Value
        End Set
        Get
            Return bAllowViewingOfFileSharingDocs
        End Get
    End Property

    Private bSelectFileOnly As Boolean = False
    ''' <summary>
    ''' In FileSheet mode this disables tvwSheets. In HandleEvents_tvwRootFiles it also clears any
    ''' sheet selection, so only root files can be returned.
    ''' </summary>
    Public Property SelectFileOnly() As Boolean
        Set(ByVal Value As Boolean)
            bSelectFileOnly = Value
        End Set
        Get
            Return bSelectFileOnly
        End Get
    End Property

    ''' <summary>
    ''' Optional input used to preselect a project, folder and design. LoadDesignIndex fills it from
    ''' the current design when both this and ProductID are empty.
    ''' </summary>
    Public Property DesignID() As String
        Set(ByVal Value As String)
            sDesignID = Value
        End Set
        Get
            Return sDesignID
        End Get
    End Property

    ''' <summary>
    ''' May be overwritten in cboProjects_SelectedIndexChanged with the folder where DesignID is
    ''' used.
    ''' </summary>
    Public Property FolderID() As String
        Set(ByVal Value As String)
            sFolderID = Value
        End Set
        Get
            Return sFolderID
        End Get
    End Property

    ''' <summary>
    ''' Preselection happens only when the project chosen in cboProjects has this ID.
    ''' </summary>
    Public Property ProductID() As String
        Set(ByVal Value As String)
            sProductID = Value
        End Set
        Get
            Return sProductID
        End Get
    End Property

#End Region

#Region " Private Functions "

    ''' <summary>
    ''' A folder is shown only if its status is Active or Draft, the current time is after any
    ''' release date and before any expire date. An empty date string skips that date check.
    ''' </summary>
    Private Function IncludeFolderInUI(ByVal oFolder As TORVEDOR_TablesFolderTreeRow) As Boolean
        ' Check to make sure folder is set to Active or Draft
        ' Check to make sure current date is within release through expire dates
        ' Return True or False

        If oFolder.ChildFolderStatus = "Active" OrElse oFolder.ChildFolderStatus = "Draft" Then
            IncludeFolderInUI = True
        Else
            IncludeFolderInUI = False
        End If

        If oFolder.ChildFolderReleaseDate <> "" Then
            If Now > CType(oFolder.ChildFolderReleaseDate, Date) Then
            Else
                IncludeFolderInUI = False
            End If
        End If

        If oFolder.ChildFolderExpireDate <> "" Then
            If Now < CType(oFolder.ChildFolderExpireDate, Date) Then

            Else
                IncludeFolderInUI = False
            End If
        End If

    End Function

    ''' <summary>
    ''' This must agree with the view-filter bits built in LoadDesignIndex. A source that matches no
    ''' branch leaves the result at its default of False.
    ''' </summary>
    Private Function IncludeItemInUI(ByVal oDocumentsRow As TORVEDOR_TablesDocumentsRow) As Boolean
        ' Returns true of false

        ' Check based on View menu settings
        ' If showing All check against the current SelectType

        Select Case oDocumentsRow.Design_Source
            Case "Design"
                If mnuViewDesigns.Checked Or mnuViewAll.Checked Then
                    IncludeItemInUI = True
                End If
            Case "xRef"
                If mnuViewXrefs.Checked Or mnuViewAll.Checked Then
                    IncludeItemInUI = True
                End If
            ' Any other source is shown only in the All view, in Design mode, when
            ' AllowViewingOfFileSharingDocs is set.
            Case Else
                If mnuViewAll.Checked And AllowViewingOfFileSharingDocs And SelectType = "Design" Then
                    ' we are including file sharing documents, these can only be Designs
                    IncludeItemInUI = True
                End If
        End Select

    End Function

    Private Sub LoadDesignIndex()

        Dim iViewFilter As Int32
        Dim oProjects As TORVEDOR_List
        ' load the projects into the combobox based on the scope of the View menu
        Try

            ParentClass.FileOps.LoadDesignIndexXML()

            ' Every tree is cleared because a project may not be reselected below, and then
            ' nothing would repopulate them.
            Me.cboProjects.Items.Clear()

            Me.tvwFolders.ClearNodes()
            Me.tvwItems.ClearNodes()
            Me.tvwRootFiles.ClearNodes()
            Me.tvwSheets.ClearNodes()

            Me.Cursor = Cursors.WaitCursor

            ' The filter is a sum of flags on a base of 128. Designs or All adds 1, xRefs or All
            ' adds 2, and file sharing adds 256 and 4. For example, All in Design mode with file
            ' sharing gives 128+1+2+256+4 = 391, while Designs alone gives 129.
            iViewFilter = 128
            If Me.mnuViewDesigns.Checked Or Me.mnuViewAll.Checked Then
                iViewFilter = iViewFilter + 1
            End If
            If Me.mnuViewXrefs.Checked Or Me.mnuViewAll.Checked Then
                iViewFilter = iViewFilter + 2
            End If
            If Me.mnuViewAll.Checked And AllowViewingOfFileSharingDocs And SelectType = "Design" Then
                iViewFilter = iViewFilter + 256
                iViewFilter = iViewFilter + 4

            End If

            oProjects = ParentClass.Tables.DesignIndex.Documents.GetProjectList(iViewFilter, 2)
            For Each oProjectListItem As TORVEDOR_ListItem In oProjects
                Me.cboProjects.Items.Add(oProjectListItem)
            Next

            ' Any failure while deriving the product is ignored. The form still opens without a
            ' preselected project.
            Try
                ' Set sProductID If DesignID is known
                If sDesignID <> "" Then
                    sProductID = ParentClass.Tables.DesignIndex.Documents.Item(sDesignID).Parent_Product_ID
                Else
                    ' With neither ID given, the design currently loaded in
                    ' ParentClass.Tables.Design is used as the default target.
                    If sProductID = "" Then
                        sDesignID = ParentClass.Tables.Design.Design_ID
                        sProductID = ParentClass.Tables.Design.ParentInfo.Product_ID
                    End If

                End If
            Catch ex As Exception
                ' not critical -- this is only a nice thing to do
            End Try

            ' Setting the selection raises cboProjects_SelectedIndexChanged, which loads the
            ' folder tree. If no item has the ID sProductID, nothing is selected and the folder
            ' tree stays empty.
            Try
                If cboProjects.Items.Count > 0 Then
                    If sProductID = "" Then
                        ' Set the first item in the combobox as selected
                        Me.cboProjects.SelectedIndex = 0
                    Else
                        ' find the item in the combobox and sethe selected index

                        For Each oProjectListItem As TORVEDOR_ListItem In cboProjects.Items
                            ' The loop does not stop at a match, so with duplicate IDs the last
                            ' one is selected.
                            If oProjectListItem.ID = sProductID Then
                                Me.cboProjects.SelectedItem = oProjectListItem
                            End If
                        Next
                    End If

                End If
            Catch ex As Exception
                ' not critical -- this is only a nice thing to do
            End Try

        Catch ex As Exception
            ' If the index cannot be loaded, the form cannot be used. Clicking Cancel clears the
            ' passed lists and hides the form.
            If ex.Message.Contains("TORVEDOR_071, Can not load DesignIndex.  Incompatible version detected.") Then
                Functions.ShowMessage("Incompatible Cache", "Incompatible Cache Detected", _
                                        "An old version of the TORVEDOR file cache was detected." & vbCrLf _
                                        & "Please run a recent version of TORVEDOR File Sharing to resolve.", "", True, 0)
            Else
                Functions.ShowMessage("Server Error", "Error Getting Projects", _
                                        DFMex.FormatMessage(ex.Message), ex.ToString(), True, 0)
            End If
            ' can not initialize the form
            btnCancel.PerformClick()

        Finally
            ' The cursor is restored on every path, including the failure path.
            Me.Cursor = Cursors.Default

        End Try

    End Sub

    ''' <summary>
    ''' With no argument, this repaints the path stored in fraPreview.Tag, so the Paint handler can
    ''' redraw the preview after the frame is invalidated. An unset or empty Tag draws nothing.
    ''' </summary>
    Private Sub PaintDWGPreview(Optional ByVal sFullFilePath As String = "")

        If sFullFilePath = "" Then
            sFullFilePath = CStr(fraPreview.Tag)
        End If

        If sFullFilePath <> "" Then

            fraPreview.Tag = sFullFilePath

            Using g As Graphics = Me.fraPreview.CreateGraphics()
                ' The bitmap is inset in the frame. The 116x80 frame gives a 106x60 image drawn at
                ' (5,10).
                Functions.UI.DWGPreview_PaintBitmap(sFullFilePath, g, Me.fraPreview.Width - 10, Me.fraPreview.Height - 20, 5, 10)
            End Using
        End If

    End Sub


#End Region


#Region " Private Event Handlers "

    ''' <summary>
    ''' True while a folder with more than one document is filling tvwItems. This lets
    ''' tvwItems_FocusedNodeChanged ignore the automatic focus changes raised during the load.
    ''' </summary>
    Private bFolderLoadingMultipleDesigns As Boolean = False

    ''' <summary>
    ''' Set while root-file selection is changed in code, so HandleEvents_tvwRootFiles runs once
    ''' afterwards instead of once for every intermediate change.
    ''' </summary>
    Private bSupressRootFileEvents As Boolean = False

    Private oHitInfoItem As TreeListHitInfo
    Private oHitInfoFolder As TreeListHitInfo

    ''' <summary>
    ''' This rebuilds tvwSheets from every selected root file, using the sheets of the design last
    ''' loaded by LoadDesignXML. It also updates the preview to the path of the last selected root
    ''' file. Because it clears tvwSheets first, calling it twice gives the same result.
    ''' </summary>
    Private Sub HandleEvents_tvwRootFiles()

        ' Handles changes to either focused node in tvwRootFiles or selection change in tvwRootFiles
        Dim oNode As TreeListNode = Nothing
        Dim oRootFileRow As TORVEDOR_TablesRootFilesRow
        Dim sSelectedFileFullPath As String = ""

        If bSupressRootFileEvents Then Exit Sub

        tvwSheets.ClearNodes()

        tvwSheets.BeginUnboundLoad()

        For Each oTreeListNode As TreeListNode In tvwRootFiles.Selection
            If TypeOf oTreeListNode.GetValue("RootFile_Object") Is TORVEDOR_TablesRootFilesRow Then
                oRootFileRow = oTreeListNode.GetValue("RootFile_Object")

                ' Every sheet row is scanned once for each selected root file, and only the sheets
                ' of that root file are added.
                For Each oSheetRow As TORVEDOR_TablesSheetsRow In ParentClass.Tables.Sheets
                    If oSheetRow.Root_File_ID = oRootFileRow.Root_File_ID Then
                        oNode = tvwSheets.AppendNode(New Object() {oSheetRow, oSheetRow.Sheet_Number, oSheetRow.Sheet_Description}, -1)
                        oNode.ImageIndex = 1
                        oNode.SelectImageIndex = oNode.ImageIndex
                    End If
                Next

                ' get sSelectedFileFullPath
                sSelectedFileFullPath = ParentClass.FileOps.DesignSpacePath & _
                    oRootFileRow.Relative_Path

            End If

        Next

        tvwSheets.EndUnboundLoad()

        tvwSheets.BestFitColumns()

        ' quick way to deal with both the branhes of multiselect
        If Me.SelectFileOnly Or tvwSheets.Nodes.Count > 1 Then
            'give all the sheets the chance to select file instead
            tvwSheets.Selection.Clear()
        End If

        ' Nothing is done when both the old and the new path are empty. When only the new path is
        ' empty, Refresh repaints the frame, and because the Tag is now empty the preview is left
        ' blank.
        If CStr(Me.fraPreview.Tag) = "" And sSelectedFileFullPath = "" Then
        Else
            Me.fraPreview.Tag = sSelectedFileFullPath

            If sSelectedFileFullPath = "" Then
                Me.fraPreview.Refresh()
            Else
                PaintDWGPreview(sSelectedFileFullPath)
            End If

        End If

    End Sub

    ''' <summary>
    ''' All passed lists are cleared first, so results from an earlier use of the form are never
    ''' returned. The form stays open when nothing was collected.
    ''' </summary>
    Private Sub btnSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelect.Click

        Dim oSheet As TORVEDOR_TablesSheetsRow = Nothing
        Dim oSheetRows() As TORVEDOR_TablesSheetsRow = Nothing
        Dim oRootFileRow As TORVEDOR_TablesRootFilesRow

        ' Clear selection list(s)
        ParentClass.PassedObjects.xRefList.ClearAll("")
        ParentClass.PassedObjects.RootFileList.ClearAll()
        ParentClass.PassedObjects.SheetList.ClearAll()
        ParentClass.PassedObjects.DesignList.ClearAll()
        ParentClass.PassedObjects.ProjectList.ClearAll()

        Select Case SelectType
            Case "Design"
                If tvwItems.Selection.Count = 0 Then Exit Sub
                Dim oDocumentRow As DFMcore.TORVEDOR_TablesDocumentsRow
                ' this design select is a straight forward design select in the list
                For Each treeListSelection As DevExpress.XtraTreeList.Nodes.TreeListNode In tvwItems.Selection
                    oDocumentRow = treeListSelection.GetValue("Item_Object")
                    ParentClass.PassedObjects.DesignList.Add(oDocumentRow)
                Next

                ' drop out IF we got something.
                If ParentClass.PassedObjects.DesignList.Count > 0 Then
                    Me.Hide()
                End If

            Case "Sheet"
                If tvwSheets.Selection.Count = 0 Then Exit Sub
                For Each treeListSelection As DevExpress.XtraTreeList.Nodes.TreeListNode In tvwSheets.Selection
                    oSheet = treeListSelection.GetValue("Sheet_Object")

                    ' The array grows by one element for each selected node and is then sorted by
                    ' sheet number.
                    If IsNothing(oSheetRows) Then
                        ReDim oSheetRows(0)
                    Else
                        ReDim Preserve oSheetRows(UBound(oSheetRows) + 1)
                    End If
                    oSheetRows(UBound(oSheetRows)) = oSheet
                Next

                If Not IsNothing(oSheetRows) Then
                    Array.Sort(oSheetRows, New CompareSheetBySheetNumber)
                    For Each oSheetRow As TORVEDOR_TablesSheetsRow In oSheetRows
                        ParentClass.PassedObjects.SheetList.Add(oSheetRow)
                    Next
                End If

                ' drop out IF we got something.
                If ParentClass.PassedObjects.SheetList.Count > 0 Then
                    Me.Hide()
                End If

            Case "FileSheet"
                If tvwRootFiles.Selection.Count = 0 Then Exit Sub
                ' btnSelect.Tag records which tree was double-clicked. If that tree has no first
                ' selected node, the marker is reset and nothing is returned.
                If CStr(Me.btnSelect.Tag) = "tvwRootFiles" AndAlso IsNothing(tvwRootFiles.Selection.Item(0)) Then
                    Me.btnSelect.Tag = ""
                    Exit Sub
                End If

                If CStr(Me.btnSelect.Tag) = "tvwSheets" AndAlso IsNothing(tvwSheets.Selection.Item(0)) Then
                    Me.btnSelect.Tag = ""
                    Exit Sub
                End If

                ' Get the sheet(s) listed in the sheet tree if any were selected
                For Each treeListSelection As DevExpress.XtraTreeList.Nodes.TreeListNode In tvwSheets.Selection
                    oSheet = treeListSelection.GetValue("Sheet_Object")

                    If IsNothing(oSheetRows) Then
                        ReDim oSheetRows(0)
                    Else
                        ReDim Preserve oSheetRows(UBound(oSheetRows) + 1)
                    End If
                    oSheetRows(UBound(oSheetRows)) = oSheet
                Next

                If Not IsNothing(oSheetRows) Then
                    Array.Sort(oSheetRows, New CompareSheetBySheetNumber)
                    For Each oSheetRow As TORVEDOR_TablesSheetsRow In oSheetRows
                        ParentClass.PassedObjects.SheetList.Add(oSheetRow)
                    Next
                End If

                ' Selected sheets take precedence. Root files are returned only when no sheet is
                ' selected.
                If ParentClass.PassedObjects.SheetList.Count = 0 Then

                    For Each treeListSelection As DevExpress.XtraTreeList.Nodes.TreeListNode In tvwRootFiles.Selection
                        oRootFileRow = treeListSelection.GetValue("RootFile_Object")
                        ParentClass.PassedObjects.RootFileList.Add(oRootFileRow)
                    Next

                End If

                ' drop out If we got something.
                If ParentClass.PassedObjects.RootFileList.Count > 0 Or ParentClass.PassedObjects.SheetList.Count > 0 Then
                    Me.Hide()
                End If
        End Select

    End Sub

    ''' <summary>
    ''' The designer gives this button DialogResult Cancel, and it is the form's CancelButton. It
    ''' also runs when LoadDesignIndex fails.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Clear selection list(s)
        ParentClass.PassedObjects.xRefList.ClearAll("")
        ParentClass.PassedObjects.RootFileList.ClearAll()
        ParentClass.PassedObjects.SheetList.ClearAll()
        ParentClass.PassedObjects.DesignList.ClearAll()
        ParentClass.PassedObjects.ProjectList.ClearAll()
        Me.Hide()
    End Sub

    Private Sub frmSelectByType_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The default must be applied before the trees are initialized, because the initialization
        ' and layout below read the bSelectTypeIs flags.
        If SelectType = "" Then
            SelectType = "Design"
        End If

        Me.BackgroundImage = Functions.UI.GetEmbeddedImage("BackdropTexture.gif")

        ' Complete the folder interface
        Functions.UI.InitializeTreeList_Folder(Me.tvwFolders, False, False, False)

        ' Complete the item down interface
        Functions.UI.InitializeTreeList_Item(Me.tvwItems, (bAllowMultiSelect And bSelectTypeIsDesign), False, False, Nothing, Nothing)

        ' Complete the RootFile down - left interface
        Functions.UI.InitializeTreeList_RootFiles(Me.tvwRootFiles, bAllowMultiSelect, False, True)

        ' Complete the sheet down interface
        Functions.UI.InitializeTreeList_Sheet(Me.tvwSheets, bAllowMultiSelect, False, True)

        If Me.SelectFileOnly And bSelectTypeIsFileSheet Then
            Me.tvwSheets.Enabled = False
        End If

        ' The unused panels are hidden by undocking them and giving their splitters zero height,
        ' so the remaining trees fill the space.
        If bSelectTypeIsSheet Or bSelectTypeIsDesign Then
            ' tvwRootFiles is set to not be visible for Sheet and Design select
            Me.tvwRootFiles.Dock = DockStyle.None
            Me.tvwRootFiles.Visible = False
            Me.splRootFilesToSheets.Dock = DockStyle.Bottom
            Me.splRootFilesToSheets.Height = 0
            Me.splRootFilesToSheets.Visible = False
            Me.tvwSheets.Dock = DockStyle.Fill
            Me.fraPreview.Visible = False
            Me.lblTitle.Width = pnlSelect.Width
            Me.cboProjects.Width = Me.lblTitle.Width
        End If

        If bSelectTypeIsDesign Then
            ' tvwSheet is set to not be visible for Design seelct
            Me.tvwSheets.Dock = DockStyle.None
            Me.tvwSheets.Visible = False
            Me.splItemsToSheets.Dock = DockStyle.Bottom
            Me.splItemsToSheets.Height = 0
            Me.splItemsToSheets.Visible = False
            Me.tvwItems.Dock = DockStyle.Fill
        End If

        ' The index is loaded last, after the trees are initialized and laid out, so populating
        ' them uses the final configuration.
        LoadDesignIndex()

        Me.btnSelect.Focus()

        ' Validate the form position
        Functions.UI.ValidateFormPosition(Me)

    End Sub

    Private Sub frmSelectByType_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        GC.Collect()
    End Sub

    Private Sub mnuViewDesigns_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuViewDesigns.Click

        ' Check for no change in the radio button selection
        If Me.mnuViewDesigns.Checked = False Then

            Me.mnuViewXrefs.Checked = False
            Me.mnuViewDesigns.Checked = True
            Me.mnuViewAll.Checked = False
            LoadDesignIndex()

        End If

    End Sub

    Private Sub mnuViewXrefs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuViewXrefs.Click

        ' Check for no change in the radio button selection
        If Me.mnuViewXrefs.Checked = False Then

            Me.mnuViewXrefs.Checked = True
            Me.mnuViewDesigns.Checked = False
            Me.mnuViewAll.Checked = False
            LoadDesignIndex()

        End If

    End Sub

    Private Sub mnuViewAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuViewAll.Click

        ' Check for no change in the radio button selection
        If Me.mnuViewAll.Checked = False Then
            Me.mnuViewXrefs.Checked = False
            Me.mnuViewDesigns.Checked = False
            Me.mnuViewAll.Checked = True
            LoadDesignIndex()

        End If

    End Sub

    Private Sub cboProjects_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboProjects.SelectedIndexChanged

        ' Reload the tvwFolders list representing the folders available for the selected project
        Dim oCached As New ArrayList
        Dim oChildFoldersInTree As TORVEDOR_TablesFolderTree = Nothing

        Dim iParent, i As Integer

        ' SelectedItem is assumed to be set. LoadDesignIndex raises this event only after an item
        ' is selected.
        oChildFoldersInTree = ParentClass.Tables.DesignIndex.FolderTree.GetProductFolderTree(CType(Me.cboProjects.SelectedItem, TORVEDOR_ListItem).ID)
        Me.tvwItems.ClearNodes()
        Me.tvwFolders.ClearNodes()

        Me.tvwFolders.BeginUnboundLoad()

        ' populate all of the root level nodes
        For i = 1 To oChildFoldersInTree.Count
            ' Root folders are always added, without the status and date checks.
            If oChildFoldersInTree.Row(i).ParentFolderID = "" Then
                tvwFolders.AppendNode(New Object() {oChildFoldersInTree.Row(i), oChildFoldersInTree.Row(i).ChildFolderID, oChildFoldersInTree.Row(i).ChildFolderDisplayName}, -1)
            Else
                ' A folder whose parent was excluded is itself cached as excluded, so hiding a
                ' folder also hides all of its descendants.
                If oChildFoldersInTree.Row(i).ParentFolderID = "" OrElse Not oCached.Contains(oChildFoldersInTree.Row(i).ParentFolderID) Then
                    If IncludeFolderInUI(oChildFoldersInTree.Row(i)) = True Then
                        iParent = tvwFolders.FindNodeByKeyID(oChildFoldersInTree.Row(i).ParentFolderID).Id
                        tvwFolders.AppendNode(New Object() {oChildFoldersInTree.Row(i), oChildFoldersInTree.Row(i).ChildFolderID, oChildFoldersInTree.Row(i).ChildFolderDisplayName}, iParent)
                    Else
                        oCached.Add(oChildFoldersInTree.Row(i).ChildFolderID)
                    End If
                Else
                    oCached.Add(oChildFoldersInTree.Row(i).ChildFolderID)
                End If
            End If
        Next

        Me.tvwFolders.EndUnboundLoad()

        ' Further expand first node.
        If Me.tvwFolders.Nodes.Count > 0 Then
            Me.tvwFolders.Nodes(0).Expanded = True
        End If

        ' Select the folder associated with the tvwFolders containing the FolderID or DesignID item
        If ProductID = DirectCast(cboProjects.SelectedItem, TORVEDOR_ListItem).ID Then
            ' try to set as requested by FolderID or DesignID
            Dim oContents As TORVEDOR_TablesFolderContents = Nothing
            ' Only the first folder where the design is used is chosen.
            If FolderID = "" And DesignID <> "" Then
                ' I do not expect this evaluation to succeed very often
                ' find out what folder a design is in to focus the TreeViewFolder
                oContents = ParentClass.Tables.DesignIndex.FolderContents.GetItemWhereUsed(DesignID, ProductID)
                If oContents.Count > 0 Then
                    FolderID = oContents.Row(1).FolderID
                End If
            End If
            If FolderID.Trim <> "" AndAlso Not tvwFolders.FindNodeByKeyID(FolderID) Is Nothing Then

                ' try to set foloder item as evaluated
                tvwFolders.Selection.Clear()
                ' Focusing the folder raises tvwFolders_FocusedNodeChanged, which fills tvwItems
                ' before the design is looked up there.
                tvwFolders.FocusedNode = tvwFolders.FindNodeByKeyID(FolderID)

                ' try to set the Design item -- SelectType in 'Design' mode
                If Not tvwItems.FindNodeByKeyID(DesignID) Is Nothing Then
                    tvwItems.Selection.Clear()
                    tvwItems.FocusedNode = tvwItems.FindNodeByKeyID(DesignID)
                End If
            End If
        End If

        oCached = Nothing
        oChildFoldersInTree = Nothing

    End Sub


    Private Sub tvwFolders_CustomDrawNodeCell(ByVal sender As Object, ByVal e As DevExpress.XtraTreeList.CustomDrawNodeCellEventArgs) Handles tvwFolders.CustomDrawNodeCell
        ' e.Node is the node currently being painted
        ' Me.tvwFolders.FocusedNode  is the currently focused Node

        ' simply tag the progenitors for unique handling 
        If e.Node.Id <> CType(sender, TreeList).FocusedNode.Id Then
            Functions.UI.FormatTreeListNodeColor_Local_Folder(e)
        End If

    End Sub

    Private Sub tvwFolders_FocusedNodeChanged(ByVal sender As Object, ByVal e As DevExpress.XtraTreeList.FocusedNodeChangedEventArgs) Handles tvwFolders.FocusedNodeChanged

        ' Make sure selected node is not nothing -- maing sure not to follow this event any furhter
        If IsNothing(e.Node) Then Exit Sub

        If TypeOf e.Node.GetValue("Folder_Object") Is TORVEDOR_TablesFolderTreeRow Then

            ' Empty tvwItems
            Me.tvwItems.ClearNodes()
            Select Case SelectType
                Case "Sheet"
                    Me.tvwSheets.ClearNodes()
                Case "FileSheet"
                    Me.tvwRootFiles.ClearNodes()
            End Select

            ' Load tvwItems based on  the new FolderID passed in e.Node item
            ' this should expose Design_ID needed for selection

            ' For now, ignore the root of the tree.  The parent folder id is ""
            If CType(e.Node.GetValue("Folder_Object"), TORVEDOR_TablesFolderTreeRow).ParentFolderID <> "" Then

                Dim oNode As TreeListNode = Nothing
                Dim sFolderID As String = ""
                Dim oDocumentsRow As TORVEDOR_TablesDocumentsRow = Nothing


                sFolderID = CType(e.Node.GetValue("Folder_Object"), TORVEDOR_TablesFolderTreeRow).ChildFolderID

                ' Get a list of the documents in the folder
                Dim oDocumentsList As TORVEDOR_List = ParentClass.Tables.DesignIndex.FolderContents.GetFolderContents(sFolderID)

                tvwItems.BeginUnboundLoad()

                ' With a single document, its automatic focus is allowed through so its sheets or
                ' root files load immediately. With more than one, the user has to choose.
                If oDocumentsList.Count > 1 Then
                    ' allow executing code to determine how many documents are loading for this folder
                    bFolderLoadingMultipleDesigns = True
                End If

                ' Load the returned documents into tvwItems

                For Each oDM As TORVEDOR_ListItem In oDocumentsList
                    oDocumentsRow = ParentClass.Tables.DesignIndex.Documents.Item(oDM.ID)
                    If IncludeItemInUI(oDocumentsRow) Then
                        With oDocumentsRow
                            oNode = tvwItems.AppendNode(New Object() {oDocumentsRow, .Design_ID, .Design_Name, .Design_Status, .Design_Version, .Design_Revision, .Design_Type, .Design_Source}, -1)
                            Functions.UI.FormatTreeListNodeImage_Local_Item(oNode)
                        End With
                    End If
                    oDocumentsRow = Nothing
                Next

                bFolderLoadingMultipleDesigns = False

                tvwItems.EndUnboundLoad()

                tvwItems.BestFitColumns()

                ' With several nodes the automatic first selection is removed, so nothing is
                ' returned until the user picks a document.
                If tvwItems.Nodes.Count > 1 Then
                    ' Unselect the automatically selected 1st node in tvwItems

                    tvwItems.Selection.Clear()
                End If

            End If

        End If

    End Sub

    Private Sub tvwFolders_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tvwFolders.MouseDown

        ' Test for button expansion/Contraction click
        Me.oHitInfoFolder = Me.tvwFolders.CalcHitInfo(New Point(e.X, e.Y))
        ' A left click on the expand button toggles the node here directly.
        If e.Button = MouseButtons.Left AndAlso Me.oHitInfoFolder.HitInfoType = HitInfoType.Button Then
            ' This is The result of a LeftClick on the Expand Button
            Me.oHitInfoFolder.Node.Expanded = Not Me.oHitInfoFolder.Node.Expanded
        End If

    End Sub

    Private Sub tvwItems_FocusedNodeChanged(ByVal sender As Object, ByVal e As DevExpress.XtraTreeList.FocusedNodeChangedEventArgs) Handles tvwItems.FocusedNodeChanged

        ' Code for focus changed will depend upon type of selection being made.  See below...

        ' as a result of implementing dock in and out we need to handle both cases where evnt is received and not

        ' on initial load of flattened folders with more than one design the hosting ui should remain untouched
        Dim oNode As TreeListNode

        ' figure out how this is being called
        If IsNothing(e) Then
            oNode = Me.tvwItems.FocusedNode
        Else
            oNode = e.Node
        End If

        If IsNothing(oNode) Then Exit Sub
        ' Focus changes raised while a folder with several documents is loading are ignored.
        If bFolderLoadingMultipleDesigns Then Exit Sub

        If TypeOf oNode.GetValue("Item_Object") Is TORVEDOR_TablesDocumentsRow Then

            Select Case SelectType

                Case "Design"

                    ' Nothing to load for a design selection

                Case "Sheet"

                    ' Receive selected item. Display Sheet List in tvwSheets.

                    Dim oSheetsNode As TreeListNode = Nothing

                    Dim oSheet As TORVEDOR_TablesSheetsRow

                    tvwSheets.ClearNodes()

                    ' Get Sheet Nodes and Root Files by DesignID
                    ParentClass.FileOps.LoadDesignXML(CType(oNode.GetValue("Item_Object"), TORVEDOR_TablesDocumentsRow).Design_ID)

                    tvwSheets.BeginUnboundLoad()

                    For Each oSheet In ParentClass.Tables.Sheets
                        oSheetsNode = tvwSheets.AppendNode(New Object() {oSheet, oSheet.Sheet_Number, oSheet.Sheet_Description}, -1)
                        oSheetsNode.ImageIndex = 1
                        oSheetsNode.SelectImageIndex = oSheetsNode.ImageIndex
                    Next

                    tvwSheets.EndUnboundLoad()

                    tvwSheets.BestFitColumns()

                    ' Unselect the automatically selected 1st node in tvwSheets
                    If tvwSheets.Nodes.Count > 1 Then
                        tvwSheets.Selection.Clear()
                    End If

                Case "FileSheet"

                    ' Receive selected item.  Display Root File List in tvwRootFiles

                    Dim oRootFileNode As TreeListNode = Nothing

                    Dim oRootFile As TORVEDOR_TablesRootFilesRow

                    ' Rebuilding tvwRootFiles changes its selection repeatedly. Those events are
                    ' held back, and the sheets are built once by the explicit call below.
                    bSupressRootFileEvents = True ' stop the selection change from causing trouble

                    tvwRootFiles.ClearNodes()
                    tvwSheets.ClearNodes()

                    ' Get Sheet Nodes and Root Files by DesignID
                    ParentClass.FileOps.LoadDesignXML(CType(oNode.GetValue("Item_Object"), TORVEDOR_TablesDocumentsRow).Design_ID)

                    tvwRootFiles.BeginUnboundLoad()

                    ' Populate Root Files List with the root files of the selected design
                    For Each oRootFile In ParentClass.Tables.RootFiles
                        oRootFileNode = tvwRootFiles.AppendNode(New Object() {oRootFile, oRootFile.ToString, oRootFile.Plot_Style_Type}, -1)
                        oRootFileNode.ImageIndex = 0
                        oRootFileNode.SelectImageIndex = oRootFileNode.ImageIndex

                    Next oRootFile

                    tvwRootFiles.EndUnboundLoad()

                    tvwRootFiles.BestFitColumns()

                    ' Unselect the automatically selected 1st node in tvwRootFiles
                    If tvwRootFiles.Nodes.Count > 1 Then

                        tvwRootFiles.Selection.Clear()

                        'Make sure you clear the sheets treeview also
                        tvwSheets.ClearNodes()


                    End If

                    bSupressRootFileEvents = False

                    ' When only one root file exists, its automatic selection remains, and this
                    ' fills tvwSheets and the preview from it.
                    HandleEvents_tvwRootFiles()
            End Select
        End If

    End Sub


    Private Sub tvwItems_CustomDrawNodeCell(ByVal sender As Object, ByVal e As DevExpress.XtraTreeList.CustomDrawNodeCellEventArgs) Handles tvwItems.CustomDrawNodeCell
        Functions.UI.FormatTreeListNodeColor_Local_Item(e)
    End Sub


    Private Sub tvwItems_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tvwItems.MouseDown

        Me.oHitInfoItem = Me.tvwItems.CalcHitInfo(New Point(e.X, e.Y))

        If Me.bSelectTypeIsDesign AndAlso Me.AllowMultiSelect Then
            Functions.UI.HandleTreeListEvent_MouseDown(e, CType(sender, TreeList))
        End If

        ' A click on an already focused node raises no FocusedNodeChanged, so in that case the
        ' handler is called directly to load the dependent tree.
        If oHitInfoItem.HitInfoType = HitInfoType.Cell Or oHitInfoItem.HitInfoType = HitInfoType.Button Then
            If CType(sender, TreeList).Selection.Count = 0 Then
                If CType(sender, TreeList).FocusedNode.Id = Me.oHitInfoItem.Node.Id Then
                    CType(sender, TreeList).SetFocusedNode(Me.oHitInfoItem.Node)
                    CType(sender, TreeList).Selection.Clear()
                    CType(sender, TreeList).Selection.Add(Me.oHitInfoItem.Node)
                    ' call code to evaluate if the tree node should report
                    tvwItems_FocusedNodeChanged(sender, Nothing)
                Else
                    CType(sender, TreeList).SetFocusedNode(Me.oHitInfoItem.Node)
                    CType(sender, TreeList).Selection.Clear()
                    CType(sender, TreeList).Selection.Add(Me.oHitInfoItem.Node)
                End If
            End If
        ElseIf CType(sender, TreeList).Selection.Count > 0 Then
            CType(sender, TreeList).ContextMenu = Nothing
            CType(sender, TreeList).Selection.Clear()
            Select Case Me.SelectType
                Case "Sheet"
                    tvwSheets.ClearNodes()
                Case "FileSheet"
                    tvwRootFiles.ClearNodes()
            End Select
        End If

    End Sub

    Private Sub tvwItems_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tvwItems.MouseMove

        If Me.bSelectTypeIsDesign And Me.AllowMultiSelect Then
            Functions.UI.HandleTreeListEvent_MouseMove(e, CType(sender, TreeList))
        End If

    End Sub

    Private Sub tvwItems_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tvwItems.DoubleClick
        If Me.bSelectTypeIsDesign Then
            ' The hit test comes from the preceding MouseDown. Double-clicking selects only in
            ' Design mode.
            If oHitInfoItem.HitInfoType = HitInfoType.Cell Then
                btnSelect.PerformClick()
            End If
        End If
    End Sub

    ''' <summary>
    ''' With multiple selection allowed, SelectionChanged alone updates the sheets, so focus moves
    ''' do not rebuild them.
    ''' </summary>
    Private Sub tvwRootFiles_FocusedNodeChanged(ByVal sender As Object, ByVal e As DevExpress.XtraTreeList.FocusedNodeChangedEventArgs) Handles tvwRootFiles.FocusedNodeChanged
        ' if not multi-selecting populate the tree list with selected file sheet(s)
        If Me.AllowMultiSelect = False Then
            HandleEvents_tvwRootFiles()
        End If
    End Sub

    Private Sub tvwRootFiles_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tvwRootFiles.SelectionChanged
        HandleEvents_tvwRootFiles()
    End Sub


    Private Sub tvwRootFiles_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tvwRootFiles.MouseDown

        Me.oHitInfoItem = Me.tvwRootFiles.CalcHitInfo(New Point(e.X, e.Y))

        ' Any double-click marker left from earlier is cleared before a new click is handled.
        Me.btnSelect.Tag = ""

        If Me.AllowMultiSelect Then Functions.UI.HandleTreeListEvent_MouseDown(e, CType(sender, TreeList))

        If oHitInfoItem.HitInfoType = HitInfoType.Cell Or oHitInfoItem.HitInfoType = HitInfoType.Button Then
            ' Events are suppressed while focus and selection are set, so
            ' HandleEvents_tvwRootFiles runs once with the final selection.
            If CType(sender, TreeList).Selection.Count = 0 Then
                ' the handle events method assumes a single select if the selection list is zero
                bSupressRootFileEvents = True
                CType(sender, TreeList).SetFocusedNode(Me.oHitInfoItem.Node)
                CType(sender, TreeList).Selection.Clear()
                CType(sender, TreeList).Selection.Add(Me.oHitInfoItem.Node)
                bSupressRootFileEvents = False
                HandleEvents_tvwRootFiles()
            End If
        ElseIf CType(sender, TreeList).Selection.Count > 0 Then
            bSupressRootFileEvents = True
            CType(sender, TreeList).Selection.Clear()
            bSupressRootFileEvents = False
            HandleEvents_tvwRootFiles()
        End If
    End Sub

    Private Sub tvwRootFiles_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tvwRootFiles.MouseMove
        ' tvwRootFiles selection Processing
        ' test the multi-select status of the owning form
        If Me.AllowMultiSelect Then
            ' in this case the form is set to support multiple selection, so use the standard multiselect methods
            Functions.UI.HandleTreeListEvent_MouseMove(e, CType(sender, TreeList))
        End If
    End Sub

    Private Sub tvwRootFiles_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tvwRootFiles.DoubleClick
        If oHitInfoItem.HitInfoType = HitInfoType.Cell Then
            Me.btnSelect.Tag = "tvwRootFiles"
            Me.btnSelect.PerformClick()
        End If
    End Sub

    Private Sub tvwSheets_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tvwSheets.MouseDown

        ' did the user select a cell ?
        Me.oHitInfoItem = Me.tvwSheets.CalcHitInfo(New Point(e.X, e.Y))

        Me.btnSelect.Tag = ""

        If Me.AllowMultiSelect Then Functions.UI.HandleTreeListEvent_MouseDown(e, CType(sender, TreeList))

        If oHitInfoItem.HitInfoType = HitInfoType.Cell Or oHitInfoItem.HitInfoType = HitInfoType.Button Then
            If CType(sender, TreeList).Selection.Count = 0 Then
                CType(sender, TreeList).SetFocusedNode(Me.oHitInfoItem.Node)
                CType(sender, TreeList).Selection.Clear()
                CType(sender, TreeList).Selection.Add(Me.oHitInfoItem.Node)
            End If
        Else
            CType(sender, TreeList).ContextMenu = Nothing
            CType(sender, TreeList).Selection.Clear()
        End If
    End Sub

    Private Sub tvwSheets_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tvwSheets.MouseMove
        If Me.AllowMultiSelect Then
            Functions.UI.HandleTreeListEvent_MouseMove(e, CType(sender, TreeList))
        End If
    End Sub

    Private Sub tvwSheets_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tvwSheets.DoubleClick
        If oHitInfoItem.HitInfoType = HitInfoType.Cell Then
            ' The Tag tells btnSelect_Click which tree the double-click came from.
            Me.btnSelect.Tag = "tvwSheets"
            Me.btnSelect.PerformClick()
        End If
    End Sub

#End Region


    Private Sub fraPreview_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles fraPreview.Paint

        ' Redraws the stored preview path whenever the frame repaints, because the bitmap is drawn
        ' outside the paint cycle.
        PaintDWGPreview("")

    End Sub
End Class
