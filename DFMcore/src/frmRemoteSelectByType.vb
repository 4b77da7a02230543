' Lets the user pick either a remote folder or a document item by walking portal, product and
' folder lists fetched through the TORVEDOR_Remote parent, and lets them add, rename or delete
' folders along the way. Control flows as a cascade: Load fills the portal combo, and its
' selection change fills the product combo. The product selection change checks the product
' password and builds the folder tree, and in item mode each focused folder loads its items. Every
' level below the portal list is filtered by a release/expire date window and a caller-supplied
' status bit mask, and portals by the bit mask alone. SelectType and the filter properties must be
' set before the form loads, and the result is read from SelectedFolder or SelectedItem after the
' form hides itself.
Imports System.Windows.Forms
Imports PelnoRa.DORVODOR_Proxy_Constants
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Nodes

''' <summary>
''' The form never closes itself; Select and Cancel both hide it, so the instance and its properties
''' stay readable afterwards. After Select, the chosen object carries a freshly rebuilt
''' ParentFolders chain. After Cancel, both results are replaced by new empty objects.
''' </summary>
Friend Class frmRemoteSelectByType
    Inherits System.Windows.Forms.Form

#Region " Class Level Variables "

    ''' <summary>
    ''' Remote service used for every server call in this form (lists, trees, permissions, folder
    ''' edits); it must be assigned through ParentClass before the form loads, because Load queries
    ''' it at once.
    ''' </summary>
    Private oParent As TORVEDOR_Remote
    Private oParentSettingsCore As TORVEDOR_CoreSettings = Nothing

    ''' <summary>
    ''' Folder tree of the currently chosen product, replaced whenever a product is chosen and
    ''' re-read after each folder add, rename or delete.
    ''' </summary>
    Private oCurrentFolderTree As PelnoRa.DORVODOR_LANLAREL_FolderTree = Nothing

    ''' <summary>
    ''' Set once through SelectType; the two flags below record the chosen mode and decide which
    ''' tree is shown and which object Select fills.
    ''' </summary>
    Private sSelectType As String = ""
    Private bSelectTypeIsFolder As Boolean = False
    Private bSelectTypeIsItem As Boolean = False
    ''' <summary>
    ''' Both results start as empty objects, so SelectedItem and SelectedFolder never return
    ''' Nothing, even before a selection is made.
    ''' </summary>
    Private oSelectedItem As PelnoRa.DORVODOR_LANLAREL_FolderItem3 = New PelnoRa.DORVODOR_LANLAREL_FolderItem3
    Private oSelectedFolder As PelnoRa.DORVODOR_LANLAREL_Folder = New PelnoRa.DORVODOR_LANLAREL_Folder

    Private Functions As TORVEDOR_Functions = New TORVEDOR_Functions
    Private Constants As TORVEDOR_Constants = New TORVEDOR_Constants

    Private ProxyConstants As PelnoRa.DORVODOR_Proxy_Constants = New PelnoRa.DORVODOR_Proxy_Constants
    Private DFMex As TORVEDOR_Exception = New TORVEDOR_Exception

    ''' <summary>
    ''' Hit test of the last mouse press, shared by both trees; the folder context-menu handlers and
    ''' both double-click handlers read it, so it must reflect the node the user actually pressed
    ''' on.
    ''' </summary>
    Private oHitInfo As DevExpress.XtraTreeList.TreeListHitInfo

    ''' <summary>
    ''' Product to preselect; together with LimitToProduct it makes the product combo offer only
    ''' this one product. Load turns LimitToProduct off when this is blank.
    ''' </summary>
    Private sProductID As String = ""
    ''' <summary>
    ''' One-shot folder to focus once the product's folder tree is built; it is cleared after the
    ''' first attempt, so later product changes do not jump back to it.
    ''' </summary>
    Private sFolderID As String = ""
    Private bLimitToProduct As Boolean = False
    ''' <summary>
    ''' Full product list; fetched in PopulatePortalsComboBox only when the caller has not supplied
    ''' one, then filtered per portal by the portal change handler.
    ''' </summary>
    Private oCurrentProductList As PelnoRa.DORVODOR_LANLAREL_ProductList = Nothing
    ''' <summary>
    ''' When True, release and expire dates on products, folders and items limit what is listed;
    ''' portals are not date-filtered.
    ''' </summary>
    Private bObserveReleaseAndExpireDates As Boolean = True
    ''' <summary>
    ''' When True, a password-protected product asks for its password before its folders are loaded.
    ''' </summary>
    Private bPromptForProductPassword As Boolean = True

    Private sPortalID As String = ""
    ''' <summary>
    ''' The four status fields are bit masks tested against each object's Status text: Draft 1,
    ''' Active 2, InActive 4, Deleted 8, UnderChange_Available 16, UnderChange_Unavailable 32. Left
    ''' at 0, they hide every portal, product, non-root folder and item that goes through the status
    ''' test.
    ''' </summary>
    Private iPortalStatus As Integer = 0
    Private iProductStatus As Integer = 0
    Private iFolderStatus As Integer = 0
    Private iItemStatus As Integer = 0
    ''' <summary>
    ''' Filled by Select in item mode from oList; it keeps its previous value when the chosen item's
    ''' ID was not recorded.
    ''' </summary>
    Private sSequenceNumber As String = ""
    Private bSyncFolderTree As Boolean = False
    Private sDefaultApplication As String = ""
    ''' <summary>
    ''' Maps each item ID of the folder currently listed to its sequence number; Select reads it to
    ''' fill SequenceNumber.
    ''' </summary>
    Private oList As TORVEDOR_List = New TORVEDOR_List()

    ''' <summary>
    ''' Receives the unused return value of alert calls.
    ''' </summary>
    Dim sDummy As String

#End Region

#Region " Class Level Properties "

    Public Property ParentClass() As TORVEDOR_Remote
        Get
            Return oParent
        End Get
        Set(ByVal value As TORVEDOR_Remote)
            oParent = value
        End Set
    End Property

    Friend Property ParentSettingsCore() As TORVEDOR_CoreSettings
        Get
            Return oParentSettingsCore
        End Get
        Set(ByVal value As TORVEDOR_CoreSettings)
            oParentSettingsCore = value
        End Set
    End Property

    Public Property CurrentFolderTree() As PelnoRa.DORVODOR_LANLAREL_FolderTree
        Get
            Return oCurrentFolderTree
        End Get
        Set(ByVal Value As PelnoRa.DORVODOR_LANLAREL_FolderTree)
            oCurrentFolderTree = Value
        End Set
    End Property

    Public Property DefaultApplication() As String
        Get
            Return sDefaultApplication
        End Get
        Set(ByVal value As String)
            sDefaultApplication = value
        End Set
    End Property

    Public Property ItemStatus() As Integer
        Get
            Return iItemStatus
        End Get
        Set(ByVal value As Integer)
            iItemStatus = value
        End Set
    End Property

    Public Property FolderID() As String
        Get
            Return sFolderID
        End Get
        Set(ByVal value As String)
            sFolderID = value
        End Set
    End Property

    Public Property FolderStatus() As Integer
        Get
            Return iFolderStatus
        End Get
        Set(ByVal value As Integer)
            iFolderStatus = value
        End Set
    End Property

    Public Property LimitToProduct() As Boolean
        Get
            Return bLimitToProduct
        End Get
        Set(ByVal Value As Boolean)
            bLimitToProduct = Value
        End Set
    End Property

    Public Property SyncFolderTree() As Boolean
        Get
            Return bSyncFolderTree
        End Get
        Set(ByVal value As Boolean)
            bSyncFolderTree = value
        End Set
    End Property

    Public Property SequenceNumber() As String
        Get
            Return sSequenceNumber
        End Get
        Set(ByVal value As String)
            sSequenceNumber = value
        End Set
    End Property

    Public Property PortalID() As String
        Get
            Return sPortalID
        End Get
        Set(ByVal Value As String)
            sPortalID = Value
        End Set
    End Property

    Public Property PortalStatus() As Integer
        Get
            Return iPortalStatus
        End Get
        Set(ByVal Value As Integer)
            iPortalStatus = Value
        End Set
    End Property

    Public Property CurrentProductList() As PelnoRa.DORVODOR_LANLAREL_ProductList
        Get
            Return oCurrentProductList
        End Get
        Set(ByVal Value As PelnoRa.DORVODOR_LANLAREL_ProductList)
            oCurrentProductList = Value
        End Set
    End Property

    Public Property ObserveReleaseAndExpireDates() As Boolean
        Get
            Return bObserveReleaseAndExpireDates
        End Get
        Set(ByVal Value As Boolean)
            bObserveReleaseAndExpireDates = Value
        End Set
    End Property

    Public Property ProductID() As String
        Get
            Return sProductID
        End Get
        Set(ByVal Value As String)
            sProductID = Value
        End Set
    End Property

    Public Property ProductStatus() As Integer
        Get
            Return iProductStatus
        End Get
        Set(ByVal Value As Integer)
            iProductStatus = Value
        End Set
    End Property

    Public Property PromptForProductPassword() As Boolean
        Get
            Return bPromptForProductPassword
        End Get
        Set(ByVal Value As Boolean)
            bPromptForProductPassword = Value
        End Set
    End Property

    ''' <summary>
    ''' Only the first accepted value sticks. While sSelectType is empty, 'Folder' or 'Item' is
    ''' stored and its flag set, while any other text is stored and then reset to empty, leaving the
    ''' property open. For example, setting 'Item' then 'Folder' leaves the form in item mode. If
    ''' the property is never set, both flags stay False: Load keeps the item tree visible, but
    ''' Select takes the folder branch.
    ''' </summary>
    Public Property SelectType() As String
        Get
            Return sSelectType
        End Get
        Set(ByVal Value As String)
            If sSelectType = "" Then
                sSelectType = Value
                Select Case Value
                    Case "Folder"
                        bSelectTypeIsFolder = True
                    Case "Item"
                        bSelectTypeIsItem = True
                    Case Else
                        sSelectType = ""
                End Select
            End If
        End Set
    End Property

    ''' <summary>
    ''' Filled by Select in folder mode and replaced by a new empty object on Cancel.
    ''' </summary>
    Public ReadOnly Property SelectedFolder() As PelnoRa.DORVODOR_LANLAREL_Folder
        Get
            Return oSelectedFolder
        End Get
    End Property

    Public ReadOnly Property SelectedItem() As PelnoRa.DORVODOR_LANLAREL_FolderItem3
        Get
            Return oSelectedItem
        End Get
    End Property

#End Region

#Region " Class Level Methods "

    ''' <summary>
    ''' Fills the portal combo and selects an entry, which raises cboPortals_SelectedIndexChanged
    ''' and so starts the product and folder loading chain. Portals are fetched only when the server
    ''' supports GetPortalList and the form is not limited to one product. Otherwise an empty list
    ''' is used, and only the all-portals entry appears.
    ''' </summary>
    Private Sub PopulatePortalsComboBox()

        Dim oPortalList As PelnoRa.DORVODOR_LANLAREL_PortalList = Nothing
        Dim oPortalInfo As New PelnoRa.DORVODOR_LANLAREL_PortalInfo
        Dim iRVal As Integer = 0
        Dim bDisplayPortal As Boolean = False
        Me.Cursor = Cursors.WaitCursor
        Try
            If ParentClass.FunctionalityExists("GetPortalList") Then
                If Not LimitToProduct Then
                    oPortalList = ParentClass.GetPortalList("")
                Else
                    oPortalList = New PelnoRa.DORVODOR_LANLAREL_PortalList()
                End If
            Else
                oPortalList = New PelnoRa.DORVODOR_LANLAREL_PortalList()
            End If

            If oCurrentProductList Is Nothing Then
                ' The portal change handler filters this list, so it must exist before any portal
                ' is selected further down.
                oCurrentProductList = ParentClass.GetProductList("")
            End If
        Catch exp As Exception
            Me.Cursor = Cursors.Default
            Functions.ShowMessage("Server Error", "Can Not Connect to Server", DFMex.FormatMessage(exp.Message), exp.ToString(), True, 0)
            Me.Cursor = Cursors.Default
            btnCancel.PerformClick()
            Return
        End Try
        Dim oCombo As DevExpress.XtraEditors.Controls.ImageComboBoxItemCollection
        cboPortals.Properties.Items.Clear()
        oCombo = cboPortals.Properties.Items
        oCombo.BeginUpdate()
        ' The leading space and empty ID mark the synthetic all-portals entry; the portal change
        ' handler reads an empty ID as 'products of every portal'.
        oPortalInfo.DisplayName = " All Portals"
        oPortalInfo.ID = ""
        iRVal = oCombo.Add(New DevExpress.XtraEditors.Controls.ImageComboBoxItem(oPortalInfo.DisplayName, oPortalInfo, 0))
        Functions.UI.FormatImageComboBoxEditImage(oCombo(iRVal))

        If LimitToProduct Then
            'Lets leave the portal empty and let the product the user specified become the selected item.
        Else
            For Each oPortal As PelnoRa.DORVODOR_LANLAREL_PortalInfo In oPortalList
                bDisplayPortal = False
                ' Each known status is shown only when its bit is set in PortalStatus. For
                ' example, PortalStatus = 6 (2 + 4) shows Active and InActive portals and hides
                ' Draft, Deleted and both UnderChange states. Status text not listed here is never
                ' shown.
                Select Case oPortal.Status
                    Case "Active"
                        If (PortalStatus And 2) = 2 Then
                            bDisplayPortal = True
                        End If
                    Case "Deleted"
                        If (PortalStatus And 8) = 8 Then
                            bDisplayPortal = True
                        End If
                    Case "Draft"
                        If (PortalStatus And 1) = 1 Then
                            bDisplayPortal = True
                        End If
                    Case "InActive"
                        If (PortalStatus And 4) = 4 Then
                            bDisplayPortal = True
                        End If
                    Case "UnderChange_Available"
                        If (PortalStatus And 16) = 16 Then
                            bDisplayPortal = True
                        End If
                    Case "UnderChange_Unavailable"
                        If (PortalStatus And 32) = 32 Then
                            bDisplayPortal = True
                        End If
                    Case Else
                        bDisplayPortal = False
                End Select
                If bDisplayPortal Then
                    ' Real portals are added without an image index, unlike the all-portals entry,
                    ' which uses index 0.
                    iRVal = oCombo.Add(New DevExpress.XtraEditors.Controls.ImageComboBoxItem(oPortal.DisplayName, oPortal))
                    Functions.UI.FormatImageComboBoxEditImage(oCombo(iRVal))
                End If
            Next
        End If
        oCombo.EndUpdate()
        oCombo = Nothing
        ' Always true here, since the all-portals entry was added. A blank PortalID selects that
        ' entry. Otherwise the portal with the matching ID is selected, falling back to index 0
        ' when none matches, for instance when that portal was hidden by its status.
        If cboPortals.Properties.Items.Count > 0 Then
            If PortalID.Trim = "" Then
                cboPortals.SelectedIndex = 0
            Else
                For Each oItem As DevExpress.XtraEditors.Controls.ImageComboBoxItem In cboPortals.Properties.Items
                    If PortalID = DirectCast(oItem.Value, PelnoRa.DORVODOR_LANLAREL_PortalInfo).ID Then
                        cboPortals.SelectedItem = oItem
                        Exit For
                    End If
                Next
                If cboPortals.SelectedIndex = -1 Then
                    cboPortals.SelectedIndex = 0
                End If
            End If
        End If
        Me.Cursor = Cursors.Default
        oPortalList = Nothing
        oPortalInfo = Nothing
    End Sub

    ''' <summary>
    ''' Re-reads the folder tree of the product shown in cboProjects, so oCurrentFolderTree matches
    ''' the server after a folder edit; the tree view itself is not rebuilt. A failure is swallowed,
    ''' and the previous cached tree stays in place.
    ''' </summary>
    Private Sub UpdateCurrentFolderTree()

        Dim oFolderTree As PelnoRa.DORVODOR_LANLAREL_FolderTree
        Try
            oFolderTree = ParentClass.GetProductFolderTree(CType(cboProjects.EditValue, PelnoRa.DORVODOR_LANLAREL_ProductInfo))
            oCurrentFolderTree = oFolderTree
        Catch exp As Exception
        End Try
    End Sub

#End Region

#Region " Events (Form) "

    ''' <summary>
    ''' F2 renames the focused folder. Passing Nothing as sender tells cmnuRenameFolder_Click to use
    ''' the focused node instead of the last mouse hit.
    ''' </summary>
    Private Sub frmRemoteSelectByType_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp

        If e.KeyCode = Keys.F2 AndAlso Not tvwFolders.FocusedNode Is Nothing Then
            'This will activate the rename folder subroutine. It remains active
            'until the folder rename is completed.
            cmnuRenameFolder_Click(Nothing, Nothing)
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Sets up both trees and both combos, adapts the layout to the select mode, then starts the
    ''' portal, product and folder cascade.
    ''' </summary>
    Private Sub frmRemoteSelectByType_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Me.BackgroundImage = Functions.UI.GetEmbeddedImage("BackdropTexture.gif")

        Functions.UI.InitializeTreeList_Folder(tvwFolders, False, False, False)
        Functions.UI.InitializeTreeList_Item(tvwItems, False, False, False, riThumbnail, Nothing)
        Functions.UI.InitializeImageComboBoxEdit_Portals(cboPortals)
        Functions.UI.InitializeImageComboBoxEdit_Products(cboProjects)

        ' In folder mode, the item list and splitter are hidden and the folder tree fills the
        ' form; FocusedNodeChanged also skips item loading in this mode.
        If bSelectTypeIsFolder Then
            tvwItems.Dock = DockStyle.None
            tvwItems.Visible = False
            splSplitter.Visible = False
            tvwFolders.Dock = DockStyle.Fill
        End If

        ' Limiting to a product needs a product ID; without one, the product combo lists all
        ' products of the chosen portal.
        If ProductID.Trim = "" Then
            LimitToProduct = False
        End If

        ' GetSetting reads the label text from the per-user Visual Basic program settings in the
        ' registry, defaulting to 'Project'.
        lblProjects.Text = GetSetting("Garvador TORVEDOR", "TORVEDOR_LooseFileClient", "ProjectLabel", "Project")

        Me.Cursor = Cursors.WaitCursor
        ' Showing and repainting before the server calls lets the window appear with the wait
        ' cursor while the lists load.
        Me.Show()
        Me.Refresh()
        'Next we need to get the list of portals, Then we need to look up the current folder item
        'Set the current portal and populate the product list for that portal.
        PopulatePortalsComboBox()

        btnSelect.Focus()
        Me.Cursor = Cursors.Default


        Functions.UI.ValidateFormPosition(DirectCast(Me, Form))

    End Sub

#End Region

#Region " Events (Toolbar) "

    ''' <summary>
    ''' Checks the current choice for the active mode, stores the chosen object as the result,
    ''' rebuilds its ParentFolders from the folder tree and hides the form. An invalid choice only
    ''' raises an alert, and the form stays open.
    ''' </summary>
    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click

        If bSelectTypeIsItem Then
            ' An item counts as chosen only when the focused node is also in the selection, which
            ' tvwItems_MouseDown keeps to exactly one node.
            If IsNothing(tvwItems.FocusedNode) Or tvwItems.Selection.Contains(tvwItems.FocusedNode) = False Then
                'No document selected.
                sDummy = Functions.ShowAlert("There is not a document currently selected.", "No Document Selected", "OK", "", "", 1, 0)
            Else

                ' The item object is the first value appended for each item node in
                ' FocusedNodeChanged, read back through the Item_Object column.
                oSelectedItem = CType(tvwItems.FocusedNode.GetValue("Item_Object"), PelnoRa.DORVODOR_LANLAREL_FolderItem3)

                ' oList holds each item of the listed folder, recorded before filtering.
                If oList.Contains(oSelectedItem.ID) Then
                    SequenceNumber = oList.Item(oSelectedItem.ID).DisplayName
                End If

                'Once the objects parent folder data has been verified as correct, add this info to
                'the new objects parentfolder collection.
                oSelectedItem.ParentFolders.ClearAll()
                Dim fsrNewParentData As PelnoRa.DORVODOR_FolderStructure_Row
                Dim tvnChild As TreeListNode = Nothing
                Dim tvnNode As TreeListNode
                tvnNode = tvwFolders.FocusedNode

                ' Walks from the focused folder up to the root, adding one row per level that
                ' holds the folder, the level below it (none on the first row) and the level above
                ' (none on the root). For example, with Root > Docs > Specs focused on Specs, the
                ' rows are Specs (parent Docs), Docs (child Specs, parent Root) and Root (child
                ' Docs). In item mode, the chain describes the folder whose items are listed. The
                ' walk stops at the first node without a folder object.
                While Not IsNothing(tvnNode) AndAlso TypeOf tvnNode.GetValue("Folder_Object") Is PelnoRa.DORVODOR_LANLAREL_Folder
                    fsrNewParentData = New PelnoRa.DORVODOR_FolderStructure_Row
                    fsrNewParentData.FolderDisplayName = (CType(tvnNode.GetValue("Folder_Object"), PelnoRa.DORVODOR_LANLAREL_Folder)).DisplayName
                    fsrNewParentData.FolderID = (CType(tvnNode.GetValue("Folder_Object"), PelnoRa.DORVODOR_LANLAREL_Folder)).ID
                    If Not IsNothing(tvnChild) Then
                        fsrNewParentData.ChildFolderDisplayName = (CType(tvnChild.GetValue("Folder_Object"), PelnoRa.DORVODOR_LANLAREL_Folder)).DisplayName
                        fsrNewParentData.ChildFolderID = (CType(tvnChild.GetValue("Folder_Object"), PelnoRa.DORVODOR_LANLAREL_Folder)).ID
                    End If
                    If Not IsNothing(tvnNode.ParentNode) AndAlso TypeOf tvnNode.ParentNode.GetValue("Folder_Object") Is PelnoRa.DORVODOR_LANLAREL_Folder Then
                        fsrNewParentData.ParentFolderDisplayName = (CType(tvnNode.ParentNode.GetValue("Folder_Object"), PelnoRa.DORVODOR_LANLAREL_Folder)).DisplayName
                        fsrNewParentData.ParentFolderId = (CType(tvnNode.ParentNode.GetValue("Folder_Object"), PelnoRa.DORVODOR_LANLAREL_Folder)).ID
                    End If
                    oSelectedItem.ParentFolders.Add(fsrNewParentData)
                    fsrNewParentData = Nothing
                    tvnChild = tvnNode
                    tvnNode = tvnNode.ParentNode
                End While
                fsrNewParentData = Nothing
                tvnChild = Nothing
                tvnNode = Nothing
                ' Hide, not Close, so the caller can still read SelectedItem and SequenceNumber.
                Me.Hide()
            End If
        Else
            ' Folder mode; this branch also runs when SelectType was never set.
            If Not IsNothing(tvwFolders.FocusedNode) AndAlso TypeOf tvwFolders.FocusedNode.GetValue("Folder_Object") Is PelnoRa.DORVODOR_LANLAREL_Folder Then
                ' An empty ParentFolderId marks the root folder, which cannot be returned as a
                ' selection.
                If CType(tvwFolders.FocusedNode.GetValue("Folder_Object"), PelnoRa.DORVODOR_LANLAREL_Folder).ParentFolderId = "" Then
                    'We have selected a Root Folder.  Can not do this. 
                    sDummy = Functions.ShowAlert("Invalid selection." & ControlChars.CrLf & "You must select a non-root folder.", "Invalid Selection", "OK", "", "", 1, 0)
                Else
                    oSelectedFolder = CType(tvwFolders.FocusedNode.GetValue("Folder_Object"), PelnoRa.DORVODOR_LANLAREL_Folder)

                    'Once the objects parent folder data has been verified as correct, add this info to
                    'the new objects parentfolder collection.
                    oSelectedFolder.ParentFolders.ClearAll()
                    Dim fsrNewParentData As PelnoRa.DORVODOR_FolderStructure_Row
                    Dim tvnChild As TreeListNode = Nothing
                    Dim tvnNode As TreeListNode
                    tvnNode = tvwFolders.FocusedNode

                    ' The same upward walk as in item mode, starting at the chosen folder itself,
                    ' so its first row describes the selected folder.
                    While Not IsNothing(tvnNode) AndAlso TypeOf tvnNode.GetValue("Folder_Object") Is PelnoRa.DORVODOR_LANLAREL_Folder
                        fsrNewParentData = New PelnoRa.DORVODOR_FolderStructure_Row
                        fsrNewParentData.FolderDisplayName = (CType(tvnNode.GetValue("Folder_Object"), PelnoRa.DORVODOR_LANLAREL_Folder)).DisplayName
                        fsrNewParentData.FolderID = (CType(tvnNode.GetValue("Folder_Object"), PelnoRa.DORVODOR_LANLAREL_Folder)).ID
                        If Not IsNothing(tvnChild) Then
                            fsrNewParentData.ChildFolderDisplayName = (CType(tvnChild.GetValue("Folder_Object"), PelnoRa.DORVODOR_LANLAREL_Folder)).DisplayName
                            fsrNewParentData.ChildFolderID = (CType(tvnChild.GetValue("Folder_Object"), PelnoRa.DORVODOR_LANLAREL_Folder)).ID
                        End If
                        If Not IsNothing(tvnNode.ParentNode) AndAlso TypeOf tvnNode.ParentNode.GetValue("Folder_Object") Is PelnoRa.DORVODOR_LANLAREL_Folder Then
                            fsrNewParentData.ParentFolderDisplayName = (CType(tvnNode.ParentNode.GetValue("Folder_Object"), PelnoRa.DORVODOR_LANLAREL_Folder)).DisplayName
                            fsrNewParentData.ParentFolderId = (CType(tvnNode.ParentNode.GetValue("Folder_Object"), PelnoRa.DORVODOR_LANLAREL_Folder)).ID
                        End If
                        oSelectedFolder.ParentFolders.Add(fsrNewParentData)
                        fsrNewParentData = Nothing
                        tvnChild = tvnNode
                        tvnNode = tvnNode.ParentNode
                    End While

                    fsrNewParentData = Nothing
                    tvnChild = Nothing
                    tvnNode = Nothing
                    Me.Hide()
                End If
            Else
                ' No folder node is focused, or the focused node holds no folder object.
                sDummy = Functions.ShowAlert("Invalid selection." & ControlChars.CrLf & "You must select a non-root folder.", "Invalid Selection", "OK", "", "", 1, 0)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Replaces both results with new empty objects, so a caller never reads an earlier choice as
    ''' the outcome of this session. The server-error paths also come here to abort the dialog.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        oSelectedFolder = New PelnoRa.DORVODOR_LANLAREL_Folder
        oSelectedItem = New PelnoRa.DORVODOR_LANLAREL_FolderItem3
        Me.Hide()

    End Sub

#End Region

#Region " Events (Portals) "

    ''' <summary>
    ''' Drawing of portal entries is left to the shared combo helper.
    ''' </summary>
    Private Sub cboPortals_DrawItem(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.ListBoxDrawItemEventArgs) Handles cboPortals.DrawItem
        Functions.UI.HandleImageComboBoxEvent_DrawItem(e)
    End Sub

    ''' <summary>
    ''' Rebuilds the product combo for the chosen portal and selects an entry, which raises
    ''' cboProjects_SelectedIndexChanged to load that product's folders. The candidates always come
    ''' from oCurrentProductList; the server is only asked which product IDs belong to the portal.
    ''' </summary>
    Private Sub cboPortals_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPortals.SelectedIndexChanged

        Dim bAllProducts As Boolean = False
        Dim oProductNames As PelnoRa.DORVODOR_LANLAREL_NameIdCollection = Nothing
        Dim oProduct As PelnoRa.DORVODOR_LANLAREL_ProductInfo = Nothing

        Dim iRVal As Integer = 0
        Dim bDisplayProduct As Boolean = False
        Me.Cursor = Cursors.WaitCursor
        ' sender can be Nothing when this handler is called directly; the combo's change styling
        ' is then skipped.
        If Not sender Is Nothing Then
            Functions.UI.HandleImageComboBoxEvent_SelectedIndexChanged(CType(sender, DevExpress.XtraEditors.ImageComboBoxEdit))
        End If
        Try

            ' With the all-portals entry, or when the server lacks GetProductListForPortal,
            ' bAllProducts bypasses the portal membership test below, so every product in
            ' oCurrentProductList is a candidate.
            If ParentClass.FunctionalityExists("GetProductListForPortal") Then
                'This is a 4.1 method and can accomodate the all portal option.
                If DirectCast(cboPortals.EditValue, PelnoRa.DORVODOR_LANLAREL_PortalInfo).ID = "" Then
                    bAllProducts = True
                    oProductNames = New PelnoRa.DORVODOR_LANLAREL_NameIdCollection
                    oProductNames.ClearAll()
                Else
                    oProductNames = ParentClass.GetProductListForPortal(DirectCast(cboPortals.EditValue, PelnoRa.DORVODOR_LANLAREL_PortalInfo).ID, False, False)
                End If
            Else
                'This is a 4.0 server.  Fake like we are getting products for "All Portals"
                bAllProducts = True
                oProductNames = New PelnoRa.DORVODOR_LANLAREL_NameIdCollection
                oProductNames.ClearAll()
            End If
        Catch exp As Exception
            Me.Cursor = Cursors.Default
            Functions.ShowMessage("Server Error", "Can Not Connect to Server", DFMex.FormatMessage(exp.Message), exp.ToString(), True, 0)
            Me.Cursor = Cursors.Default
            btnCancel.PerformClick()
            Return
        End Try

        Dim oCombo As DevExpress.XtraEditors.Controls.ImageComboBoxItemCollection
        cboProjects.Properties.Items.Clear()
        oCombo = cboProjects.Properties.Items
        oCombo.BeginUpdate()
        ' Limited mode considers only ProductID, whatever portal is chosen.
        If LimitToProduct Then
            oProduct = oCurrentProductList.Item(ProductID)
            ' An empty Id on the looked-up product means it is not in the list; the combo then
            ' stays empty, and both trees are cleared below.
            If oProduct.Id = "" Then
                'Product was not found in the current product list.
            Else
                'Product was found. Need to check the status flags.
                bDisplayProduct = False
                ' Each date yields 1 when it allows display and 0 when it blocks. A release date
                ' later than now gives 0, an expire date at or before now gives 0, and an empty
                ' date gives 1. ANDing them gives 0 if either blocks; for example, release 1 and
                ' expire 0 gives 0. The product then jumps past the status test with
                ' bDisplayProduct still False.
                If ObserveReleaseAndExpireDates Then
                    Dim iReleaseDateInRange As Integer = If(oProduct.ReleaseDate <> "" AndAlso Date.Now <= CDate(oProduct.ReleaseDate), 0, 1)
                    Dim iExpireDateInRange As Integer = If(oProduct.ExpireDate <> "" AndAlso Date.Now >= CDate(oProduct.ExpireDate), 0, 1)
                    If (iReleaseDateInRange And iExpireDateInRange) = 0 Then
                        'Release and/of Expire date prevented product from being displayed.
                        GoTo Display_Product
                    End If
                End If
                ' The same bit mapping as for portals, tested against ProductStatus.
                Select Case oProduct.Status
                    Case "Active"
                        If (ProductStatus And 2) = 2 Then
                            bDisplayProduct = True
                        End If
                    Case "Deleted"
                        If (ProductStatus And 8) = 8 Then
                            bDisplayProduct = True
                        End If
                    Case "Draft"
                        If (ProductStatus And 1) = 1 Then
                            bDisplayProduct = True
                        End If
                    Case "InActive"
                        If (ProductStatus And 4) = 4 Then
                            bDisplayProduct = True
                        End If
                    Case "UnderChange_Available"
                        If (ProductStatus And 16) = 16 Then
                            bDisplayProduct = True
                        End If
                    Case "UnderChange_Unavailable"
                        If (ProductStatus And 32) = 32 Then
                            bDisplayProduct = True
                        End If
                    Case Else
                        bDisplayProduct = False
                End Select
' Reached after the status test, or straight from the date test with bDisplayProduct still False,
' in which case nothing is added.
Display_Product:
                If bDisplayProduct Then
                    iRVal = oCombo.Add(New DevExpress.XtraEditors.Controls.ImageComboBoxItem(oProduct.DisplayName, oProduct))
                    Functions.UI.FormatImageComboBoxEditImage(oCombo(iRVal))
                End If
            End If
        Else
            ' Products outside the chosen portal, outside their date window or with an unselected
            ' status are skipped; the combo keeps the order of oCurrentProductList.
            For Each oProduct In oCurrentProductList
                bDisplayProduct = False
                ' bDisplayProduct was reset above, so a product outside the portal falls through
                ' to the label without being added.
                If bAllProducts OrElse oProductNames.Contains(oProduct.Id) Then
                    If ObserveReleaseAndExpireDates Then
                        Dim iReleaseDateInRange As Integer = If(oProduct.ReleaseDate <> "" AndAlso Date.Now <= CDate(oProduct.ReleaseDate), 0, 1)
                        Dim iExpireDateInRange As Integer = If(oProduct.ExpireDate <> "" AndAlso Date.Now >= CDate(oProduct.ExpireDate), 0, 1)
                        If (iReleaseDateInRange And iExpireDateInRange) = 0 Then
                            'Release and/or Expire Date prevented this product from being displayed.
                            GoTo Display_Product_Item
                        End If
                    End If
                    Select Case oProduct.Status
                        Case "Active"
                            If (ProductStatus And 2) = 2 Then
                                bDisplayProduct = True
                            End If
                        Case "Deleted"
                            If (ProductStatus And 8) = 8 Then
                                bDisplayProduct = True
                            End If
                        Case "Draft"
                            If (ProductStatus And 1) = 1 Then
                                bDisplayProduct = True
                            End If
                        Case "InActive"
                            If (ProductStatus And 4) = 4 Then
                                bDisplayProduct = True
                            End If
                        Case "UnderChange_Available"
                            If (ProductStatus And 16) = 16 Then
                                bDisplayProduct = True
                            End If
                        Case "UnderChange_Unavailable"
                            If (ProductStatus And 32) = 32 Then
                                bDisplayProduct = True
                            End If
                        Case Else
                            bDisplayProduct = False
                    End Select
                End If
' Reached after the status test or directly from the date test; only products that passed both are
' added.
Display_Product_Item:
                If bDisplayProduct Then
                    iRVal = oCombo.Add(New DevExpress.XtraEditors.Controls.ImageComboBoxItem(oProduct.DisplayName, oProduct))
                    Functions.UI.FormatImageComboBoxEditImage(oCombo(iRVal))
                End If
            Next
        End If
        oCombo.EndUpdate()
        oCombo = Nothing
        ' Selecting an entry raises the product change handler; a ProductID that is not listed
        ' falls back to the first product.
        If cboProjects.Properties.Items.Count > 0 Then
            If ProductID.Trim = "" Then
                cboProjects.SelectedIndex = 0
            Else
                For Each oItem As DevExpress.XtraEditors.Controls.ImageComboBoxItem In cboProjects.Properties.Items
                    If ProductID = DirectCast(oItem.Value, PelnoRa.DORVODOR_LANLAREL_ProductInfo).Id Then
                        cboProjects.SelectedItem = oItem
                        Exit For
                    End If
                Next
                If cboProjects.SelectedIndex = -1 Then
                    cboProjects.SelectedIndex = 0
                End If
            End If
        Else
            ' No product survived filtering, so folder and item nodes left from a previous portal
            ' are cleared.
            tvwFolders.ClearNodes()
            tvwItems.ClearNodes()
        End If
        Me.Cursor = Cursors.Default
        oProductNames = Nothing
        oProduct = Nothing
    End Sub

#End Region

#Region " Events (Products) "

    Private Sub cboProjects_DrawItem(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.ListBoxDrawItemEventArgs) Handles cboProjects.DrawItem
        Functions.UI.HandleImageComboBoxEvent_DrawItem(e)
    End Sub

    ''' <summary>
    ''' Runs the password check for the chosen product, then fetches its folder tree, caches it and
    ''' rebuilds tvwFolders with filtering, finally focusing FolderID when one was passed in. The
    ''' folder tree is cleared first, so every early return leaves it empty.
    ''' </summary>
    Private Sub cboProjects_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboProjects.SelectedIndexChanged

        Dim oFolderHash As New Hashtable
        Dim oFunctions As New TORVEDOR_Functions
        Dim iParentID As Integer
        Dim oFolderTree As PelnoRa.DORVODOR_LANLAREL_FolderTree
        Dim tvnNode As TreeListNode
        Dim oProduct As PelnoRa.DORVODOR_LANLAREL_Product = Nothing
        Dim sPassword As String = ""
        Dim bValidPassword As Boolean = False
        Dim bDisplay_Folder As Boolean = False
        Me.Cursor = Cursors.WaitCursor
        Functions.UI.HandleImageComboBoxEvent_SelectedIndexChanged(CType(sender, DevExpress.XtraEditors.ImageComboBoxEdit))
        tvwFolders.ClearNodes()
        'Next we need to check the passwords on the selected product.

        Try
            ' The password is checked only when prompting is enabled and the server supports
            ' GetProductDetailsWithPassword; otherwise the folders load directly.
            If PromptForProductPassword Then
                If ParentClass.FunctionalityExists("GetProductDetailsWithPassword") Then
                    oProduct = ParentClass.GetProductDetails(CType(cboProjects.EditValue, PelnoRa.DORVODOR_LANLAREL_ProductInfo).Id)
                    If oProduct.PasswordProtect Then
                        ' Loops until an entry matches. Each entry is upper-cased, run through
                        ' EncryptText with the parent's Key and compared with the product's
                        ' PasswordToUpper, so the letter case of the entry does not matter.
                        While Not bValidPassword
                            sPassword = oFunctions.ShowInputBox("Enter project password for" & ControlChars.CrLf &
                                                                oProduct.DisplayName, "Project Password Required",
                                                                "", False, True)
                            If oProduct.PasswordToUpper = oFunctions.EncryptText(sPassword.ToUpper, ParentClass.Key) Then
                                'Password is correct
                                bValidPassword = True
                            Else
                                ' sPassword is reused to hold the alert's answer; answering 'No'
                                ' ends the handler with an empty folder tree.
                                sPassword = oFunctions.ShowAlert("The password you have entered is incorrect." &
                                                                    ControlChars.CrLf &
                                                                    "Do you wish to try again?", "Invalid Project Password",
                                                                    "Yes", "No", "", 1, 0)
                                If sPassword = "No" Then
                                    Me.Cursor = Cursors.Default
                                    Return
                                End If
                            End If
                        End While
                    End If
                End If
            End If
        Catch exp As Exception
            Me.Cursor = Cursors.Default
            Functions.ShowMessage("Server Error", "Error Getting Project Security", DFMex.FormatMessage(exp.Message), exp.ToString(), True, 0)
            Return
        End Try

        Try
            'Once we have the passwords checked we can get the folder tree for the selected product.
            oFolderTree = ParentClass.GetProductFolderTree(DirectCast(cboProjects.EditValue, PelnoRa.DORVODOR_LANLAREL_ProductInfo))
        Catch exp As Exception
            Me.Cursor = Cursors.Default
            Functions.ShowMessage("Server Error", "Remote Server Error", DFMex.FormatMessage(exp.Message), exp.ToString(), True, 0)
            Return
        End Try
        oCurrentFolderTree = oFolderTree

        tvwFolders.BeginUnboundLoad()
        ' Builds the tree in one pass, so a folder can be attached only if its parent's node was
        ' added earlier in the list's order. Otherwise it is excluded together with all its
        ' descendants.
        For Each oFolder As PelnoRa.DORVODOR_LANLAREL_Folder In oFolderTree
            bDisplay_Folder = False
            ' Folders with an empty ParentFolderId go in at the top level without any date or
            ' status test.
            If oFolder.ParentFolderId = "" Then
                'This is the root folder.  Display it always.
                tvnNode = tvwFolders.AppendNode(New Object() {oFolder, oFolder.ID, oFolder.DisplayName}, -1)
                Functions.UI.FormatTreeListNodeImage_Remote_Folder(tvnNode)
            Else
                ' oFolderHash holds the IDs of excluded folders. A folder whose parent is in it is
                ' excluded and recorded too, so exclusion spreads down the tree.
                If oFolderHash.Contains(oFolder.ParentFolderId) Then
                    'Parent folder has been marked for exclusion. So this folder must also be excluded
                    oFolderHash.Add(oFolder.ID, True)
                    Continue For
                End If
                If tvwFolders.FindNodeByKeyID(oFolder.ParentFolderId) Is Nothing Then
                    'Parent folder is not in the treelist yet.  Must have been excluded from GetProductFolderTree method.
                    'So exclude this folder.
                    oFolderHash.Add(oFolder.ID, True)
                    Continue For
                End If
                ' The parent node's Id is the parent argument AppendNode needs for placing the
                ' child.
                iParentID = tvwFolders.FindNodeByKeyID(oFolder.ParentFolderId).Id
                'Parent folder was found.  So must check whether or not we should display this folder.
                'Not sure if parent folder was excluded or not.  We will be passing all of the objects though.
                If ObserveReleaseAndExpireDates Then
                    Dim iReleaseDateInRange As Integer = If(oFolder.ReleaseDate <> "" AndAlso Date.Now <= CDate(oFolder.ReleaseDate), 0, 1)
                    Dim iExpireDateInRange As Integer = If(oFolder.ExpireDate <> "" AndAlso Date.Now >= CDate(oFolder.ExpireDate), 0, 1)
                    If (iReleaseDateInRange And iExpireDateInRange) = 0 Then
                        'Release and/or expire date prevented this folder from being displayed.
                        GoTo Display_Folder
                    End If
                End If
                ' The same bit mapping as for portals, tested against FolderStatus.
                Select Case oFolder.Status
                    Case "Active"
                        If (FolderStatus And 2) = 2 Then
                            bDisplay_Folder = True
                        End If
                    Case "Deleted"
                        If (FolderStatus And 8) = 8 Then
                            bDisplay_Folder = True
                        End If
                    Case "Draft"
                        If (FolderStatus And 1) = 1 Then
                            bDisplay_Folder = True
                        End If
                    Case "InActive"
                        If (FolderStatus And 4) = 4 Then
                            bDisplay_Folder = True
                        End If
                    Case "UnderChange_Available"
                        If (FolderStatus And 16) = 16 Then
                            bDisplay_Folder = True
                        End If
                    Case "UnderChange_Unavailable"
                        If (FolderStatus And 32) = 32 Then
                            bDisplay_Folder = True
                        End If
                    Case Else
                        bDisplay_Folder = False
                End Select
Display_Folder:
                ' A hidden folder is recorded in oFolderHash, so its subfolders are skipped as
                ' well.
                If bDisplay_Folder Then
                    'Folder Status is appropriately set
                    tvnNode = tvwFolders.AppendNode(New Object() {oFolder, oFolder.ID, oFolder.DisplayName}, iParentID)
                    Functions.UI.FormatTreeListNodeImage_Remote_Folder(tvnNode)
                Else
                    'Folder Status not appropriately set. So exclude this folder.
                    oFolderHash.Add(oFolder.ID, True)
                End If
            End If
        Next
        tvwFolders.EndUnboundLoad()

        'Expand the very first node.  
        tvwFolders.Nodes(0).Expanded = True
        ' A FolderID that matches no node is ignored. Setting FocusedNode raises
        ' FocusedNodeChanged, which in item mode loads that folder's items.
        If FolderID.Trim <> "" Then
            'Folder ID was passed into this subroutine.  Lets make an attempt to find the folder  and put the focus on that folder.
            Try
                tvwFolders.FocusedNode = tvwFolders.FindNodeByKeyID(FolderID)
            Catch exp As Exception
                'Node not valid no need to handle exception
            Finally
                FolderID = ""
            End Try
        End If

        Me.Cursor = Cursors.Default
        oFolderTree = Nothing
        oProduct = Nothing
    End Sub

#End Region

#Region " Events (Folder Menu) "

    ''' <summary>
    ''' Adds a subfolder under the right-clicked node taken from oHitInfo. The checks run in this
    ''' order: permissions, version lock, edit right, name prompt, duplicate name, creation. Each
    ''' failure shows an alert and stops.
    ''' </summary>
    Private Sub cmnuAddSubFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuAddSubFolder.Click

        Dim bWriteEnabled As Boolean
        Dim bVersioned As Boolean

        Dim oFolder As PelnoRa.DORVODOR_LANLAREL_Folder = CType(oHitInfo.Node.GetValue("Folder_Object"), PelnoRa.DORVODOR_LANLAREL_Folder)
        Dim oNewSubFolder As PelnoRa.DORVODOR_LANLAREL_Folder
        Dim tvnNode As TreeListNode
        Dim sNewFolderName As String

        Try
            ' If the permission call fails, both flags keep their default False, so the edit-right
            ' check below rejects the request after the error message.
            ParentClass.GetFolderPermissions(oFolder.ID, False, bWriteEnabled, bVersioned)
        Catch exp As System.Exception
            Functions.ShowMessage("Server Error", "Cannot Retrieve the Folder Permissions", DFMex.FormatMessage(exp.Message), exp.ToString(), True, 0)
        End Try

        If bVersioned Then
            'Can not add folders if folder is version controlled.
            sDummy = Functions.ShowAlert("Subfolders can not be added to this folder." & ControlChars.CrLf &
                                         "This folder has version control turned on and is not draft.",
                                         "Folder Locked", "OK", "", "", 1, 0)
            Exit Sub
        End If

        If Not bWriteEnabled Then
            'Can not add folders if user does not have edit permission
            sDummy = Functions.ShowAlert("You do not have 'Edit' permission for this folder, so you can not add subfolders." &
                                         ControlChars.CrLf & "Please contact your LANLAREL administrator to set up your user account.",
                                         "No Edit Permission", "OK", "", "", 1, 0)
            Exit Sub
        End If

        sNewFolderName = Functions.ShowInputBox("Folder Name:", "Create new Folder under " & oFolder.DisplayName, "", True, False)

        ' An empty name is treated as Cancel, so a blank folder name is never sent to the server.
        If sNewFolderName = "" Then
            'User Chose to Cancel Operation
            Exit Sub
        End If

        Try
            If ParentClass.SubFolderExists(oFolder, sNewFolderName) Then
                'Folder already exists
                sDummy = Functions.ShowAlert("A folder named '" & sNewFolderName & "' already exists in folder " & oFolder.DisplayName & "." &
                                             ControlChars.CrLf & "Please choose a different folder name and try again.",
                                             "Folder was not created", "OK", "", "", 1, 0)
                Exit Sub
            End If
            oNewSubFolder = ParentClass.CreateSubFolder(oFolder, sNewFolderName)
            ' An empty ID on the returned folder means the server created nothing.
            If oNewSubFolder.ID = "" Then
                'New SubFolder Was Not Created
                sDummy = Functions.ShowAlert("Folder could not be created.  You may not have edit permission on this folder." &
                                             ControlChars.CrLf & "Please contact your TORVEDOR System administrator.", "Folder Not Created", "OK", "", "", 1, 0)
            Else
                'New Folder was created for you.
                tvnNode = tvwFolders.AppendNode(New Object() {oNewSubFolder, oNewSubFolder.ID, oNewSubFolder.DisplayName}, oHitInfo.Node.Id)
                Functions.UI.FormatTreeListNodeImage_Remote_Folder(tvnNode)
                ' Focusing the new node raises FocusedNodeChanged, which in item mode lists its
                ' contents; the cached tree is then re-read from the server.
                tvwFolders.SetFocusedNode(tvnNode)
                UpdateCurrentFolderTree()
            End If
        Catch exp As System.Exception
            'Error occured
            Functions.ShowMessage("Server Error", "Cannot Create Folder", DFMex.FormatMessage(exp.Message), exp.ToString(), True, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Renames either the focused folder (F2, sender Nothing) or the right-clicked one. It refuses
    ''' the root, asks the server whether renaming is allowed, checks permissions, and only then
    ''' prompts for the new name.
    ''' </summary>
    Private Sub cmnuRenameFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuRenameFolder.Click

        Dim bWriteEnabled As Boolean
        Dim bVersioned As Boolean
        Dim oFolder As PelnoRa.DORVODOR_LANLAREL_Folder
        Dim tvnNode As TreeListNode
        Dim oParentFolder As PelnoRa.DORVODOR_LANLAREL_Folder
        Dim sNewFolderName As String
        Dim sLevel As String = ""
        Dim sRole As String = ""

        If sender Is Nothing Then
            'This is a key press
            If tvwFolders.FocusedNode Is Nothing Then
                Exit Sub
            Else
                tvnNode = tvwFolders.FocusedNode
            End If
        Else
            tvnNode = oHitInfo.Node
        End If

        oFolder = CType(tvnNode.GetValue("Folder_Object"), PelnoRa.DORVODOR_LANLAREL_Folder)
        ' A node without a parent node is treated as the root; otherwise the parent folder object
        ' is kept for the duplicate-name check.
        If IsNothing(tvnNode.ParentNode) Then
            Functions.ShowAlert("This is the root folder.  The root folder can not be renamed." &
                                ControlChars.CrLf & ControlChars.CrLf &
                                 "Please select a sub-folder and try again.", "Can Not Rename Root Folder", "OK", "", "", 1, 0)
            Exit Sub
        Else
            oParentFolder = CType(tvnNode.ParentNode.GetValue("Folder_Object"), PelnoRa.DORVODOR_LANLAREL_Folder)
        End If


        Try
            ' A 'NO' answer is explained from sLevel and sRole as filled in by the call. Both
            ' empty means renaming was never enabled, and only sLevel set means it is disabled at
            ' that level. The text 'User not found in specified roles.' means the user is in none
            ' of the allowed roles. Any other role text names the role for which renaming is
            ' disabled.
            If ParentClass.GetDefaultValueYesNo(sDefaultApplication, "ALLOWFOLDERRENAME", sLevel, sRole,
                                                oFolder.ParentInfo.Library_ID,
                                                oFolder.ParentInfo.Company_ID,
                                                oFolder.ParentInfo.Owner_ID,
                                                oFolder.ParentInfo.Product_ID,
                                                oFolder.ID) = "NO" Then
                If sLevel = "" AndAlso sRole = "" Then
                    Functions.ShowAlert("Renaming Folders has not been enabled by the LANLAREL Administrator.",
                                        "Rename Folder not allowed", "OK", "", "", 1, 0)
                ElseIf sRole = "" Then
                    Functions.ShowAlert("Renaming Folders has been disabled by the LANLAREL Administrator (at the " & sLevel & " level).",
                                        "Rename Folder has been disabled", "OK", "", "", 1, 0)
                ElseIf sRole = "User not found in specified roles." Then
                    Functions.ShowAlert("You are not in any of the Roles that allow Folder Renaming.  Allow by Role is set at the " & sLevel & " level.",
                                        "Rename Folder has been disabled", "OK", "", "", 1, 0)
                Else
                    Functions.ShowAlert("Renaming Folders has been disabled by the LANLAREL Administrator for User Role " & sRole & " (at the " & sLevel & " level).",
                                         "Rename Folder has been disabled", "OK", "", "", 1, 0)
                End If
                Exit Sub
            Else
                'Continue Process
            End If
        Catch exp As System.Exception
            Functions.ShowMessage("Server Error", "Error getting Default Value", DFMex.FormatMessage(exp.Message), exp.ToString(), True, 0)
            Exit Sub
        End Try

        Try
            ' On failure, both flags keep their default False, so the edit-right check stops the
            ' rename after the error message.
            ParentClass.GetFolderPermissions(oFolder.ID, False, bWriteEnabled, bVersioned)
        Catch exp As System.Exception
            Functions.ShowMessage("Server Error", "Cannot Retrieve the Folder Permissions", DFMex.FormatMessage(exp.Message), exp.ToString(), True, 0)
        End Try

        If bVersioned Then
            'Can not rename the folder if it is version controlled.
            sDummy = Functions.ShowAlert("Folder can not be renamed." & ControlChars.CrLf &
                                         "This folder has version control turned on and is not draft.",
                                          "Folder Locked", "OK", "", "", 1, 0)
            Exit Sub
        End If

        If Not bWriteEnabled Then
            'Can not rename the folder if user does not have edit permission
            sDummy = Functions.ShowAlert("You do not have 'Edit' permission for this folder." &
                                         ControlChars.CrLf & "Please contact your LANLAREL administrator to set up your user account.",
                                          "No Edit Permission", "OK", "", "", 1, 0)
            Exit Sub
        End If

        sNewFolderName = Functions.ShowInputBox("Folder Name:", "Rename Folder : " & oFolder.DisplayName, oFolder.DisplayName, True, False)

        ' An empty entry is treated as Cancel.
        If sNewFolderName = "" Then
            'User Chose to Cancel Operation
            Exit Sub
        End If

        ' An unchanged name ends the rename without a server call.
        If sNewFolderName = oFolder.DisplayName Then
            'User Didn't Change Folder Name
            Exit Sub
        End If

        Try
            ' A change of letter case only, such as 'specs' to 'Specs', skips the sibling-name
            ' check and renames directly. Any other new name must not match an existing subfolder
            ' of the parent.
            If sNewFolderName.ToUpper = oFolder.DisplayName.ToUpper Then
                ParentClass.RenameFolder(oFolder, sNewFolderName)
                ' Updates the folder object held by the node and the visible 'Folder' cell, so the
                ' tree shows the new name without a reload.
                CType(tvnNode.GetValue("Folder_Object"), PelnoRa.DORVODOR_LANLAREL_Folder).DisplayName = sNewFolderName
                tvnNode.SetValue("Folder", sNewFolderName)
                UpdateCurrentFolderTree()
            Else
                If ParentClass.SubFolderExists(oParentFolder, sNewFolderName) Then
                    'Folder already exists
                    sDummy = Functions.ShowAlert("A folder named '" & sNewFolderName & "' already exists in folder " & oParentFolder.DisplayName & "." &
                                                 ControlChars.CrLf & "Please choose a different folder name and try again.",
                                                 "Folder was not created", "OK", "", "", 1, 0)
                    Exit Sub
                End If
                ParentClass.RenameFolder(oFolder, sNewFolderName)
                CType(tvnNode.GetValue("Folder_Object"), PelnoRa.DORVODOR_LANLAREL_Folder).DisplayName = sNewFolderName
                tvnNode.SetValue("Folder", sNewFolderName)
                UpdateCurrentFolderTree()
            End If
        Catch exp As Exception
            Functions.ShowMessage("Server Error", "Cannot Rename Folder", DFMex.FormatMessage(exp.Message), exp.ToString(), True, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the right-clicked folder after the same root, server-setting and permission checks
    ''' as rename, using the ALLOWFOLDERDELETE setting.
    ''' </summary>
    Private Sub cmnuDeleteFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuDeleteFolder.Click

        Dim bWriteEnabled As Boolean = False
        Dim bVersioned As Boolean = False
        Dim oFolder As PelnoRa.DORVODOR_LANLAREL_Folder
        Dim sLevel As String = ""
        Dim sRole As String = ""

        oFolder = CType(oHitInfo.Node.GetValue("Folder_Object"), PelnoRa.DORVODOR_LANLAREL_Folder)


        ' Refusing the root here ensures oHitInfo.Node.ParentNode exists for the node removal
        ' after a successful delete.
        If IsNothing(oHitInfo.Node.ParentNode) Then
            Functions.ShowAlert("This is the root folder.  The root folder can not be deleted." &
                                ControlChars.CrLf & ControlChars.CrLf &
                                 "Please select a sub-folder and try again.", "Can Not Delete Root Folder", "OK", "", "", 1, 0)
            Exit Sub
        End If

        Try
            If ParentClass.GetDefaultValueYesNo(sDefaultApplication, "ALLOWFOLDERDELETE", sLevel, sRole,
                                                oFolder.ParentInfo.Library_ID,
                                                oFolder.ParentInfo.Company_ID,
                                                oFolder.ParentInfo.Owner_ID,
                                                oFolder.ParentInfo.Product_ID,
                                                oFolder.ID) = "NO" Then
                ' The messages follow the same sLevel and sRole rules as for renaming.
                If sLevel = "" AndAlso sRole = "" Then
                    Functions.ShowAlert("Delete Folder has not been enabled by the LANLAREL Administrator.",
                                        "Delete Folder not allowed", "OK", "", "", 1, 0)
                ElseIf sRole = "" Then
                    Functions.ShowAlert("Delete Folder has been disabled by the LANLAREL Administrator (at the " & sLevel & " level).",
                                        "Delete Folder has been disabled", "OK", "", "", 1, 0)
                ElseIf sRole = "User not found in specified roles." Then
                    Functions.ShowAlert("You are not in any of the Roles that allow Folder Delete.  Allow by Role is set at the " & sLevel & " level.",
                                        "Delete Folder has been disabled", "OK", "", "", 1, 0)
                Else
                    Functions.ShowAlert("Delete Folder has been disabled by the LANLAREL Administrator for User Role " & sRole & " (at the " & sLevel & " level).",
                                         "Delete Folder has been disabled", "OK", "", "", 1, 0)
                End If
                Exit Sub
            Else
                'Continue Process
            End If
        Catch exp As System.Exception
            Functions.ShowMessage("Server Error", "Error getting Default Value", DFMex.FormatMessage(exp.Message), exp.ToString(), True, 0)
            Exit Sub
        End Try

        Try
            ' On failure, both flags keep their initial False, so the edit-right check stops the
            ' delete.
            ParentClass.GetFolderPermissions(oFolder.ID, False, bWriteEnabled, bVersioned)
        Catch exp As System.Exception
            Functions.ShowMessage("Server Error", "Cannot Retrieve the Folder Permissions", DFMex.FormatMessage(exp.Message), exp.ToString(), True, 0)
        End Try

        If bVersioned Then
            'Can not delete the folder if it is version controlled.
            sDummy = Functions.ShowAlert("Folder can not be deleted." & ControlChars.CrLf &
                                         "This folder has version control turned on and is not draft.",
                                          "Folder Locked", "OK", "", "", 1, 0)
            Exit Sub
        End If

        If Not bWriteEnabled Then
            'Can not delete the folder if user does not have edit permission
            sDummy = Functions.ShowAlert("You do not have 'Edit' permission for this folder." &
                                         ControlChars.CrLf & "Please contact your LANLAREL administrator to set up your user account.",
                                           "No Edit Permission", "OK", "", "", 1, 0)
            Exit Sub
        End If

        Try
            ' The node is removed only after the server delete returns without error, so a failed
            ' delete leaves the tree unchanged.
            ParentClass.DeleteFolder(oFolder)
            oHitInfo.Node.ParentNode.Nodes.Remove(oHitInfo.Node)
            UpdateCurrentFolderTree()
        Catch exp As Exception
            Functions.ShowMessage("Server Error", "Cannot Delete Folder", DFMex.FormatMessage(exp.Message), exp.ToString(), True, 0)
        End Try

    End Sub

#End Region

#Region " Events (Folders) "

    ''' <summary>
    ''' In item mode, loads the contents of the newly focused folder into tvwItems, filtering them
    ''' by the date window and ItemStatus. The root folder, and any node without a folder object,
    ''' just clear the item list.
    ''' </summary>
    Private Sub tvwfolders_FocusedNodeChanged(ByVal sender As Object, ByVal e As DevExpress.XtraTreeList.FocusedNodeChangedEventArgs) Handles tvwFolders.FocusedNodeChanged

        Dim oFolderContentsSet1 As PelnoRa.DORVODOR_LANLAREL_FolderItemCollection
        Dim oFolderContentsSet2 As PelnoRa.DORVODOR_LANLAREL_FolderItemCollection2
        Dim oFolderContentsSet3 As New PelnoRa.DORVODOR_LANLAREL_FolderItemCollection3
        Dim tvnNode As TreeListNode
        Dim bDisplayItem As Boolean = False
        If bSelectTypeIsFolder Then
            'Must be selecting a folder.  Therefore, no need to populate the items treelist.
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor

        If IsNothing(e.Node) Then
            Exit Sub
        End If

        'Depending on the functionality of the remote server we then should get the contents of 
        'the folder. GetFolderContents3 brings back the most recent data. Therefore that should
        'be tried first.
        If TypeOf e.Node.GetValue("Folder_Object") Is PelnoRa.DORVODOR_LANLAREL_Folder Then
            If CType(e.Node.GetValue("Folder_Object"), PelnoRa.DORVODOR_LANLAREL_Folder).ParentFolderId <> "" Then
                oFolderContentsSet1 = Nothing
                oFolderContentsSet2 = Nothing
                tvwItems.ClearNodes()
                Try
                    ' Uses the newest contents call the server supports; older results are
                    ' converted into a FolderItemCollection3, so one loop handles all three.
                    If ParentClass.FunctionalityExists("GetFolderContents3") Then
                        oFolderContentsSet3 = ParentClass.GetFolderContents3(CType(e.Node.GetValue("Folder_Object"), PelnoRa.DORVODOR_LANLAREL_Folder))
                    ElseIf ParentClass.FunctionalityExists("GetFolderContents2") Then
                        oFolderContentsSet2 = ParentClass.GetFolderContents2(CType(e.Node.GetValue("Folder_Object"), PelnoRa.DORVODOR_LANLAREL_Folder))
                        ParentClass.TransformFolderItemCollection2(oFolderContentsSet2, oFolderContentsSet3)
                    Else
                        oFolderContentsSet1 = ParentClass.GetFolderContents(CType(e.Node.GetValue("Folder_Object"), PelnoRa.DORVODOR_LANLAREL_Folder))
                        ParentClass.TransformFolderItemCollection1(oFolderContentsSet1, oFolderContentsSet3)
                    End If
                Catch exp As Exception
                    Me.Cursor = Cursors.Default
                    Functions.ShowMessage("Server Error", "Remote Server Error", DFMex.FormatMessage(exp.Message), exp.ToString(), True, 0)
                    Exit Sub
                End Try

                ' oList is rebuilt on every folder change and receives each returned item before
                ' any filtering.
                oList.ClearAll()

                tvwItems.BeginUnboundLoad()

                For Each foo As PelnoRa.DORVODOR_LANLAREL_FolderItem3 In oFolderContentsSet3
                    bDisplayItem = False
                    oList.Add(CStr(foo.Sequence), foo.ID)
                    'We now need to decide whether or not to display this item.
                    'First check for release and expire dates prevent display.
                    If ObserveReleaseAndExpireDates Then
                        ' The same date window as for products and folders; a blocked item is
                        ' skipped at once and never reaches the status test.
                        Dim iReleaseDateInRange As Integer = If(foo.ReleaseDate <> "" AndAlso Date.Now <= CDate(foo.ReleaseDate), 0, 1)
                        Dim iExpireDateInRange As Integer = If(foo.ExpireDate <> "" AndAlso Date.Now >= CDate(foo.ExpireDate), 0, 1)
                        If (iReleaseDateInRange And iExpireDateInRange) = 0 Then
                            Continue For
                        End If
                    End If
                    'Next Check the status flags against the passed in status flag.
                    Select Case foo.Status
                        Case "Active"
                            If (ItemStatus And 2) = 2 Then
                                bDisplayItem = True
                            End If
                        Case "Deleted"
                            If (ItemStatus And 8) = 8 Then
                                bDisplayItem = True
                            End If
                        Case "Draft"
                            If (ItemStatus And 1) = 1 Then
                                bDisplayItem = True
                            End If
                        Case "InActive"
                            If (ItemStatus And 4) = 4 Then
                                bDisplayItem = True
                            End If
                        Case "UnderChange_Available"
                            If (ItemStatus And 16) = 16 Then
                                bDisplayItem = True
                            End If
                        Case "UnderChange_Unavailable"
                            If (ItemStatus And 32) = 32 Then
                                bDisplayItem = True
                            End If
                        Case Else
                            bDisplayItem = False
                    End Select
                    'We now ether have an updated bDisplayItem or we defaulted to false.
                    If bDisplayItem Then
                        tvnNode = tvwItems.AppendNode(New Object() {foo,
                                                                    foo.ID,
                                                                    foo.DisplayName,
                                                                    foo.StatusDisplayName,
                                                                    foo.Version,
                                                                    foo.Revision,
                                                                    foo.SourceApplication,
                                                                    foo.SourceType}, -1)
                        Functions.UI.FormatTreeListNodeImage_Remote_Item(tvnNode)
                        Functions.UI.FormatTreeListNodeHasImage_Remote_Item(tvnNode)
                    End If
                Next
                tvwItems.EndUnboundLoad()
                tvwItems.BestFitColumns()
                oFolderContentsSet3 = Nothing
                oFolderContentsSet1 = Nothing
                oFolderContentsSet2 = Nothing
                'Now we need to clear the selection
                If tvwItems.Nodes.Count > 1 Then
                    tvwItems.Selection.Clear()
                End If
            Else
                ' A root folder's contents are never listed.
                tvwItems.ClearNodes()
            End If
        Else
            tvwItems.ClearNodes()
        End If
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Applies the folder colouring to every node except the focused one, which keeps the default
    ''' focus look; nothing is recoloured while no node has focus.
    ''' </summary>
    Private Sub tvwFolders_CustomDrawNodeCell(ByVal sender As Object, ByVal e As DevExpress.XtraTreeList.CustomDrawNodeCellEventArgs) Handles tvwFolders.CustomDrawNodeCell

        If CType(sender, DevExpress.XtraTreeList.TreeList).FocusedNode Is Nothing Then
            Exit Sub
        Else
            If e.Node.Id <> CType(sender, DevExpress.XtraTreeList.TreeList).FocusedNode.Id Then
                Functions.UI.FormatTreeListNodeColor_Remote_Folder(e)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Records the hit test for the menu and double-click handlers. A right-click on a cell focuses
    ''' that node and attaches the context menu, with captions naming the folder. A left-click on
    ''' the select image expands the node. Anything else detaches the menu and clears the selection.
    ''' </summary>
    Private Sub tvwFolders_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tvwFolders.MouseDown
        oHitInfo = tvwFolders.CalcHitInfo(New Point(e.X, e.Y))
        Dim tvmNode As MenuItem
        Dim sTempString As String

        If e.Button = Windows.Forms.MouseButtons.Right AndAlso oHitInfo.HitInfoType = DevExpress.XtraTreeList.HitInfoType.Cell Then
            tvwFolders.SetFocusedNode(oHitInfo.Node)
            For Each tvmNode In cmnuFolders.MenuItems
                ' Menu entries are recognised by their first five characters, and the new captions
                ' keep those prefixes. For example, 'Rename Specs' still starts with 'Renam', so
                ' it matches again on the next right-click.
                If tvmNode.Text.Length >= 5 Then
                    sTempString = tvmNode.Text.Substring(0, 5)
                    Select Case sTempString
                        Case "Add S"
                            tvmNode.Text = "Add Subfolder to " & CStr(oHitInfo.Node.GetValue("Folder"))
                        Case "Renam"
                            tvmNode.Text = "Rename " & CStr(oHitInfo.Node.GetValue("Folder"))
                        Case "Delet"
                            tvmNode.Text = "Delete " & CStr(oHitInfo.Node.GetValue("Folder"))
                    End Select
                End If
            Next
            tvwFolders.ContextMenu = cmnuFolders
        ElseIf e.Button = Windows.Forms.MouseButtons.Left AndAlso oHitInfo.HitInfoType = DevExpress.XtraTreeList.HitInfoType.SelectImage _
            Then
            oHitInfo.Node.Expanded = True
        Else
            tvwFolders.ContextMenu = Nothing
            tvwFolders.Selection.Clear()
        End If

    End Sub

    ''' <summary>
    ''' In folder mode, double-clicking a cell acts as Select; oHitInfo comes from the mouse press
    ''' that began the double-click.
    ''' </summary>
    Private Sub tvwFolders_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tvwFolders.DoubleClick

        If bSelectTypeIsFolder Then
            If oHitInfo.HitInfoType = DevExpress.XtraTreeList.HitInfoType.Cell Then
                btnSelect.PerformClick()
            End If
        End If

    End Sub

#End Region

#Region " Events (Items) "

    ''' <summary>
    ''' Item rows are coloured by the shared helper with a regular font.
    ''' </summary>
    Private Sub tvwItems_CustomDrawNodeCell(ByVal sender As Object, ByVal e As DevExpress.XtraTreeList.CustomDrawNodeCellEventArgs) Handles tvwItems.CustomDrawNodeCell
        Functions.UI.FormatTreeListNodeColor_Remote_Item(e, FontStyle.Regular)
    End Sub

    ''' <summary>
    ''' In item mode, keeps exactly one item focused and selected, which matches the check in
    ''' btnSelect_Click that the focused node is in the selection. It overwrites the shared
    ''' oHitInfo, which the item double-click then reads.
    ''' </summary>
    Private Sub tvwItems_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tvwItems.MouseDown
        If bSelectTypeIsItem Then
            oHitInfo = tvwItems.CalcHitInfo(New Point(e.X, e.Y))

            If oHitInfo.HitInfoType = DevExpress.XtraTreeList.HitInfoType.Cell Or oHitInfo.HitInfoType = DevExpress.XtraTreeList.HitInfoType.SelectImage Then
                tvwItems.SetFocusedNode(oHitInfo.Node)
                tvwItems.Selection.Clear()
                tvwItems.Selection.Add(oHitInfo.Node)
            Else
                tvwItems.ContextMenu = Nothing
                tvwItems.Selection.Clear()
            End If
        End If
    End Sub

    ''' <summary>
    ''' In item mode, double-clicking an item cell acts as Select.
    ''' </summary>
    Private Sub tvwItems_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tvwItems.DoubleClick

        If bSelectTypeIsItem Then
            If oHitInfo.HitInfoType = DevExpress.XtraTreeList.HitInfoType.Cell Then
                btnSelect.PerformClick()
            End If
        End If

    End Sub

#End Region

End Class
