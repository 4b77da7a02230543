''' <summary>
''' Holds, as an abstract base, one design's metadata as plain string and DateTime properties over
''' private fields; ToString returns the design name, so list controls display it.
''' TORVEDOR_TablesDesignIndex groups the local index tables for documents, folder contents, folder
''' tree, links and synchronizations, and treats an empty XMLVersion as an index that is not loaded.
''' DeleteDocumentFromDatabase strips one item ID from the documents, folder contents and links
''' tables and reports whether any of them held it. SyncProductFolderTree checks that the index is
''' loaded and that the remote tree is usable. It then calls ClearProductFolders with the first
''' remote row's product ID and adds one local folder-tree row per remote row, in remote order.
''' </summary>
Public MustInherit Class TORVEDOR_CoreTablesDesignsRow
    ' Classes Referenced within this class
    Protected DFMex As New TORVEDOR_Exception
    Protected Constants As New TORVEDOR_Constants
    Protected Functions As New TORVEDOR_Functions

    Private sDesignID As String = ""
    Private sDesignType As String = ""
    Private sDesignStatus As String = ""
    Private sUnderChangeStatus As String = ""
    Private sDesignName As String = ""
    Private sDesignNumber As String = ""
    Private sDesignRevision As String = ""
    Private sDesignVersion As String = ""
    Private sDesignSource As String = ""
    Private sPreviousVersionID As String = ""
    Private sPreviousVersionName As String = ""
    Private sNextVersionID As String = ""
    Private sSourceItemID As String = ""
    Private sRevisedBy As String = ""
    ''' <summary>
    ''' Has no initializer, so it reads as DateTime.MinValue until set; the same holds for the
    ''' approved and estimated completion dates.
    ''' </summary>
    Private dRevisedDate As DateTime
    Private sApprovedBy As String = ""
    Private dApprovedDate As DateTime
    Private sDesignContact As String = ""
    Private sDesignComments As String = ""
    Private sApplicationName As String = ""
    Private sApplicationVersion As String = ""
    Private sApplicationComments As String = ""
    Private dEstimatedCompletionDate As DateTime
    ''' <summary>
    ''' Each row gets its own ParentInfo instance when it is constructed.
    ''' </summary>
    Public ParentInfo As New PelnoRa.DORVODOR_ParentInfo
    ''' <summary>
    ''' Public field that also backs the Thumbnail_FileName property, so writes through either path
    ''' change the same value.
    ''' </summary>
    Public sThumbnail_FileName As String = ""

    Public Overrides Function ToString() As String
        Return Design_Name
    End Function

    ' ============================= PROPERTIES ======================================
    Public Property Design_ID() As String
        Get
            Return sDesignID
        End Get
        Set(ByVal Value As String)
            sDesignID = Value
        End Set
    End Property
    Public Property Design_Name() As String
        Get
            Return sDesignName
        End Get
        Set(ByVal Value As String)
            sDesignName = Value
        End Set
    End Property
    Public Property Design_Number() As String
        Get
            Return sDesignNumber
        End Get
        Set(ByVal Value As String)
            sDesignNumber = Value
        End Set
    End Property
    Public Property Design_Revision() As String
        Get
            Return sDesignRevision
        End Get
        Set(ByVal Value As String)
            sDesignRevision = Value
        End Set
    End Property
    Public Property Design_Version() As String
        Get
            Return sDesignVersion
        End Get
        Set(ByVal Value As String)
            sDesignVersion = Value
        End Set
    End Property
    Public Property Design_Source() As String
        Get
            Return sDesignSource
        End Get
        Set(ByVal Value As String)
            sDesignSource = Value
        End Set
    End Property
    Public Property Design_Type() As String
        Get
            Return sDesignType
        End Get
        Set(ByVal Value As String)
            sDesignType = Value
        End Set
    End Property
    Public Property Design_Status() As String
        Get
            Return sDesignStatus
        End Get
        Set(ByVal Value As String)
            sDesignStatus = Value
        End Set
    End Property
    Public Property UnderChangeStatus() As String
        Get
            Return sUnderChangeStatus
        End Get
        Set(ByVal Value As String)
            sUnderChangeStatus = Value
        End Set
    End Property
    Public Property Previous_Version_ID() As String
        Get
            Return sPreviousVersionID
        End Get
        Set(ByVal Value As String)
            sPreviousVersionID = Value
        End Set
    End Property
    Public Property Previous_Version_Name() As String
        Get
            Return sPreviousVersionName
        End Get
        Set(ByVal Value As String)
            sPreviousVersionName = Value
        End Set
    End Property
    Public Property Next_Version_ID() As String
        Get
            Return sNextVersionID
        End Get
        Set(ByVal Value As String)
            sNextVersionID = Value
        End Set
    End Property
    Public Property Source_Item_ID() As String
        Get
            Return sSourceItemID
        End Get
        Set(ByVal Value As String)
            sSourceItemID = Value
        End Set
    End Property
    Public Property Revised_By() As String
        Get
            Return sRevisedBy
        End Get
        Set(ByVal Value As String)
            sRevisedBy = Value
        End Set
    End Property
    Public Property Revised_Date() As DateTime
        Get
            Return dRevisedDate
        End Get
        Set(ByVal Value As DateTime)
            dRevisedDate = Value
        End Set
    End Property
    Public Property Approved_By() As String
        Get
            Return sApprovedBy
        End Get
        Set(ByVal Value As String)
            sApprovedBy = Value
        End Set
    End Property
    Public Property Approved_Date() As DateTime
        Get
            Return dApprovedDate
        End Get
        Set(ByVal Value As DateTime)
            dApprovedDate = Value
        End Set
    End Property
    Public Property Design_Contact() As String
        Get
            Return sDesignContact
        End Get
        Set(ByVal Value As String)
            sDesignContact = Value
        End Set
    End Property
    Public Property Design_Comments() As String
        Get
            Return sDesignComments
        End Get
        Set(ByVal Value As String)
            sDesignComments = Value
        End Set
    End Property
    Public Property Application_Name() As String
        Get
            Return sApplicationName
        End Get
        Set(ByVal Value As String)
            sApplicationName = Value
        End Set
    End Property
    Public Property Application_Version() As String
        Get
            Return sApplicationVersion
        End Get
        Set(ByVal Value As String)
            sApplicationVersion = Value
        End Set
    End Property
    Public Property Application_Comments() As String
        Get
            Return sApplicationComments
        End Get
        Set(ByVal Value As String)
            sApplicationComments = Value
        End Set
    End Property
    Public Property Estimated_Completion_Date() As DateTime
        Get
            Return dEstimatedCompletionDate
        End Get
        Set(ByVal Value As DateTime)
            dEstimatedCompletionDate = Value
        End Set
    End Property
    Public Property Thumbnail_FileName() As String
        Get
            Return sThumbnail_FileName
        End Get
        Set(ByVal Value As String)
            sThumbnail_FileName = Value
        End Set
    End Property
End Class

Public Class TORVEDOR_TablesDesignIndex
    ' ================================= VARIABLES ======================================
    Public Documents As New TORVEDOR_TablesDocuments
    Public FolderContents As New TORVEDOR_TablesFolderContents
    Public FolderTree As New TORVEDOR_TablesFolderTree
    Public Links As New TORVEDOR_TablesLinks
    Public Synchronizations As New TORVEDOR_TablesSynchronizations
    ''' <summary>
    ''' Friend, so only code in this assembly sets it. SyncProductFolderTree refuses to run while it
    ''' is still empty.
    ''' </summary>
    Friend sXMLVersion As String = ""

    ' ================================= OBJECT REFERENCES ==============================
    Private DB As New TORVEDOR_Functions_DB
    Private DFMex As New TORVEDOR_Exception

#Region "Methods"
    ' ================================ PROPERTIES ======================================
    Public ReadOnly Property XMLVersion() As String
        Get
            Return sXMLVersion
        End Get
    End Property
    ' ================================= METHODS ========================================
    Public Function DeleteDocumentFromDatabase(ByVal sItemID As String) As Boolean
        Dim bRemoved As Boolean = False
        If Documents(sItemID) Then
            bRemoved = True
            Documents.Remove(sItemID)
        End If
        If FolderContents(sItemID, "", "") Then
            bRemoved = True
            FolderContents.Remove(sItemID, "")
        End If
        If Links.Contains(sItemID) Then
            bRemoved = True
            Links.RemoveObjectLinks(sItemID)
        End If
        Return bRemoved
    End Function
    Public Sub SyncProductFolderTree(ByVal oProductFolderTree As PelnoRa.DORVODOR_LANLAREL_FolderTree)
        Dim TreeRow As TORVEDOR_TablesFolderTreeRow = Nothing
        ' The Exit Sub after ThrowEx stops the sync if ThrowEx returns instead of throwing.
        If Me.XMLVersion = "" Then
            DFMex.ThrowEx(New System.Exception("TORVEDOR_068, Error reading Design Index.  Index not loaded."))
            Exit Sub
        End If

        ' If the remote folder tree is empty or its first row has no product ID then
        ' throw an exception
        If oProductFolderTree.Count = 0 OrElse oProductFolderTree.Row(1).ParentInfo.Product_ID = "" Then
            DFMex.ThrowEx(New System.Exception("Can not synchronize project.  Invalid Remote Project Folder Tree."))
            Exit Sub
        End If

        ' Clear any existing product folders 
        FolderTree.ClearProductFolders(oProductFolderTree.Row(1).ParentInfo.Product_ID)

        ' DisplayOrder follows the remote position: three remote rows become display orders 1, 2
        ' and 3. ProductID is copied per row, though only row 1's ID was used for clearing.
        For i As Integer = 1 To oProductFolderTree.Count
            ' Write each new product store folder to the local folder tree table
            TreeRow = New TORVEDOR_TablesFolderTreeRow
            TreeRow.ChildFolderDisplayName = oProductFolderTree.Row(i).DisplayName
            TreeRow.ChildFolderID = oProductFolderTree.Row(i).ID
            TreeRow.ChildFolderStatus = oProductFolderTree.Row(i).Status
            TreeRow.ChildFolderReleaseDate = oProductFolderTree.Row(i).ReleaseDate
            TreeRow.ChildFolderExpireDate = oProductFolderTree.Row(i).ExpireDate
            TreeRow.DisplayOrder = i
            TreeRow.ParentFolderID = oProductFolderTree.Row(i).ParentFolderId
            TreeRow.ProductID = oProductFolderTree.Row(i).ParentInfo.Product_ID
            FolderTree.Add(TreeRow)
            TreeRow = Nothing
        Next i

    End Sub
#End Region
End Class
