' The three services of the DORVODOR stand-in (see DORVODORServer.vb), over the catalogue.

Imports ICSharpCode.SharpZipLib.Zip

''' <summary>
''' Three remoting services work over the shared catalogue: LANLARELService reads and edits the XML
''' tree of portals, projects, folders, items and defaults; FileUploadService appends chunks to
''' uploads\; FileDownloadService reads chunks from cache\. Each member apart from
''' FunctionalityExists and the lifetime overrides holds oLock while it works, and each apart from
''' GetAuthorizationHash first checks the caller's hash through CheckUser, so a client must log in
''' first. CheckOut copies an item's archive into cache\ under a new ID and records that ID as
''' NextVersionId; a later upload finalized through the queue whose manifest names that design ID
''' becomes the new item and retires the checked-out one as its previous version.
''' InitializeLifetimeService returns Nothing, so each singleton keeps an unlimited lease.
''' </summary>
Public Class LANLARELService
    Inherits MarshalByRefObject
    Implements IDORVODOR_LANLAREL

    Public Overrides Function InitializeLifetimeService() As Object
        Return Nothing
    End Function

    Public Function GetAuthorizationHash(ByVal oUser As DORVODOR_UserInfo) As String Implements IDORVODOR_LANLAREL.GetAuthorizationHash
        SyncLock oLock
            Return Login(oUser)
        End SyncLock
    End Function

    Public Function FunctionalityExists(ByVal sFunctionality As String) As Boolean Implements IDORVODOR_LANLAREL.FunctionalityExists
        Return sFunctionality = "GetProductDetailsWithPassword" OrElse GetType(IDORVODOR_LANLAREL).GetMethod(sFunctionality) IsNot Nothing
    End Function

    Public Function GetPortalList(ByVal oUser As DORVODOR_UserInfo) As DORVODOR_LANLAREL_PortalList Implements IDORVODOR_LANLAREL.GetPortalList
        SyncLock oLock
            CheckUser(oUser)
            Dim oList As New DORVODOR_LANLAREL_PortalList
            For Each oNode As XmlElement In Doc.GetElementsByTagName("Portal")
                Dim oPortal As New DORVODOR_LANLAREL_PortalInfo
                Fill(oNode, oPortal)
                oList.Add(oPortal)
            Next
            Return oList
        End SyncLock
    End Function

    Public Function GetProductList(ByVal oUser As DORVODOR_UserInfo) As DORVODOR_LANLAREL_ProductList Implements IDORVODOR_LANLAREL.GetProductList
        SyncLock oLock
            CheckUser(oUser)
            Dim oList As New DORVODOR_LANLAREL_ProductList
            For Each oNode As XmlElement In Doc.GetElementsByTagName("Project")
                Dim oProduct As New DORVODOR_LANLAREL_ProductInfo
                Fill(oNode, oProduct)
                oProduct.FolderId = oNode.SelectSingleNode("Folder").Attributes("ID").Value
                oProduct.ParentInfo = ParentInfoOf(oNode)
                oList.Add(oProduct)
            Next
            Return oList
        End SyncLock
    End Function

    Public Function GetProductListForPortal(ByVal sPortalID As String, ByVal oUser As DORVODOR_UserInfo) As DORVODOR_LANLAREL_NameIdCollection Implements IDORVODOR_LANLAREL.GetProductListForPortal
        SyncLock oLock
            CheckUser(oUser)
            Dim oNames As New DORVODOR_LANLAREL_NameIdCollection
            For Each oNode As XmlElement In Need("Portal", sPortalID).SelectNodes("Project")
                oNames.Add(oNode.GetAttribute("DisplayName"), oNode.GetAttribute("ID"))
            Next
            Return oNames
        End SyncLock
    End Function

    Public Function GetProductDetails(ByVal sProductID As String, ByVal oUser As DORVODOR_UserInfo) As DORVODOR_LANLAREL_Product Implements IDORVODOR_LANLAREL.GetProductDetails
        SyncLock oLock
            CheckUser(oUser)
            Dim oNode As XmlElement = Need("Project", sProductID)
            Dim oProduct As New DORVODOR_LANLAREL_Product
            Fill(oNode, oProduct)
            oProduct.FolderId = oNode.SelectSingleNode("Folder").Attributes("ID").Value
            oProduct.PasswordProtect = oNode.GetAttribute("Password") <> ""
            oProduct.PasswordToUpper = oNode.GetAttribute("Password").ToUpper
            Return oProduct
        End SyncLock
    End Function

    Public Function GetProductFolderTree(ByVal sProductID As String, ByVal oUser As DORVODOR_UserInfo) As DORVODOR_LANLAREL_FolderTree Implements IDORVODOR_LANLAREL.GetProductFolderTree
        SyncLock oLock
            CheckUser(oUser)
            Dim oTree As New DORVODOR_LANLAREL_FolderTree
            ' Document order puts every folder before the folders inside it.
            For Each oNode As XmlElement In Need("Project", sProductID).GetElementsByTagName("Folder")
                oTree.Add(ToFolder(oNode))
            Next
            Return oTree
        End SyncLock
    End Function

    Public Sub GetFolderPermissions(ByVal sFolderID As String, ByRef bWriteEnabled As Boolean, ByRef bVersioned As Boolean, ByVal oUser As DORVODOR_UserInfo) Implements IDORVODOR_LANLAREL.GetFolderPermissions
        SyncLock oLock
            Dim sUser As String = CheckUser(oUser)
            Dim oNode As XmlElement = Need("Folder", sFolderID)
            bWriteEnabled = CanWrite(oNode, sUser)
            bVersioned = Versioned(oNode)
        End SyncLock
    End Sub

    Public Function SubFolderExists(ByVal sParentFolderID As String, ByVal sFolderName As String, ByVal oUser As DORVODOR_UserInfo) As Boolean Implements IDORVODOR_LANLAREL.SubFolderExists
        SyncLock oLock
            CheckUser(oUser)
            Return SubFolder(Need("Folder", sParentFolderID), sFolderName) IsNot Nothing
        End SyncLock
    End Function

    Public Function CreateSubFolder(ByVal sParentFolderID As String, ByVal sFolderName As String, ByVal oUser As DORVODOR_UserInfo) As DORVODOR_LANLAREL_Folder Implements IDORVODOR_LANLAREL.CreateSubFolder
        SyncLock oLock
            Dim oParent As XmlElement = Need("Folder", sParentFolderID)
            CheckEdit(oParent, CheckUser(oUser), True)
            If sFolderName Is Nothing OrElse sFolderName.Trim = "" Then Throw New Exception("A folder needs a name.")
            If SubFolder(oParent, sFolderName) IsNot Nothing Then Throw New Exception("A folder named '" & sFolderName & "' already exists in folder '" & oParent.GetAttribute("DisplayName") & "'.")
            Dim oNode As XmlElement = Doc.CreateElement("Folder")
            oNode.SetAttribute("ID", "FLD-" & Guid.NewGuid.ToString.ToUpper)
            oNode.SetAttribute("DisplayName", sFolderName)
            oNode.SetAttribute("Status", "Active")
            oNode.SetAttribute("CreateDate", Today.ToString("yyyy-MM-dd"))
            oParent.AppendChild(oNode)
            Save()
            Return ToFolder(oNode)
        End SyncLock
    End Function

    Public Sub RenameFolder(ByVal sFolderID As String, ByVal sNewFolderName As String, ByVal oUser As DORVODOR_UserInfo) Implements IDORVODOR_LANLAREL.RenameFolder
        SyncLock oLock
            Dim oNode As XmlElement = Need("Folder", sFolderID)
            CheckEdit(oNode, CheckUser(oUser), False)
            If sNewFolderName Is Nothing OrElse sNewFolderName.Trim = "" Then Throw New Exception("A folder needs a name.")
            Dim oOther As XmlElement = SubFolder(DirectCast(oNode.ParentNode, XmlElement), sNewFolderName)
            If oOther IsNot Nothing AndAlso oOther IsNot oNode Then Throw New Exception("A folder named '" & sNewFolderName & "' already exists there.")
            oNode.SetAttribute("DisplayName", sNewFolderName)
            Save()
        End SyncLock
    End Sub

    Public Sub DeleteFolder(ByVal sFolderID As String, ByVal oUser As DORVODOR_UserInfo) Implements IDORVODOR_LANLAREL.DeleteFolder
        SyncLock oLock
            Dim oNode As XmlElement = Need("Folder", sFolderID)
            CheckEdit(oNode, CheckUser(oUser), False)
            If oNode.GetElementsByTagName("Item").Count > 0 Then Throw New Exception("Folder '" & oNode.GetAttribute("DisplayName") & "' holds documents and can not be deleted.")
            oNode.ParentNode.RemoveChild(oNode)
            Save()
        End SyncLock
    End Sub

    Public Function GetDefaultValueYesNo(ByVal sApplication As String, ByVal sName As String, ByRef sLevel As String, ByRef sRole As String, ByVal sLibraryID As String, ByVal sCompanyID As String, ByVal sOwnerID As String, ByVal sProductID As String, ByVal sFolderID As String, ByVal oUser As DORVODOR_UserInfo) As String Implements IDORVODOR_LANLAREL.GetDefaultValueYesNo
        Dim aScopes() As String = {DORVODOR_Proxy_Constants.Default_Scope_Folder, DORVODOR_Proxy_Constants.Default_Scope_Product, DORVODOR_Proxy_Constants.Default_Scope_Owner, DORVODOR_Proxy_Constants.Default_Scope_Company, DORVODOR_Proxy_Constants.Default_Scope_Library, ""}
        Dim aIDs() As String = {sFolderID, sProductID, sOwnerID, sCompanyID, sLibraryID, ""}

        SyncLock oLock
            CheckUser(oUser)
            sLevel = ""
            sRole = ""
            For iScope As Integer = 0 To aScopes.Length - 1
                If aScopes(iScope) <> "" AndAlso (aIDs(iScope) Is Nothing OrElse aIDs(iScope) = "") Then Continue For
                For Each oNode As XmlElement In Doc.GetElementsByTagName("Default")
                    If String.Equals(oNode.GetAttribute("Name"), sName, StringComparison.OrdinalIgnoreCase) AndAlso
                       (oNode.GetAttribute("Application") = "" OrElse String.Equals(oNode.GetAttribute("Application"), sApplication, StringComparison.OrdinalIgnoreCase)) AndAlso
                       oNode.GetAttribute("Scope") = aScopes(iScope) AndAlso
                       String.Equals(oNode.GetAttribute("ObjectID"), aIDs(iScope), StringComparison.OrdinalIgnoreCase) Then
                        sLevel = aScopes(iScope)
                        Return If(oNode.GetAttribute("Value").ToUpper = "YES", "YES", "NO")
                    End If
                Next
            Next
            Return "NO"
        End SyncLock
    End Function

    Public Function GetFolderContents3(ByVal sFolderID As String, ByVal oUser As DORVODOR_UserInfo) As DORVODOR_LANLAREL_FolderItemCollection3 Implements IDORVODOR_LANLAREL.GetFolderContents3
        SyncLock oLock
            CheckUser(oUser)
            Dim oItems As New DORVODOR_LANLAREL_FolderItemCollection3
            For Each oNode As XmlElement In Need("Folder", sFolderID).SelectNodes("Item")
                oItems.Add(ToItem(oNode))
            Next
            Return oItems
        End SyncLock
    End Function

    Public Function CheckOut(ByVal sItemID As String, ByRef sNewDesignID As String, ByRef sCachedFile As String, ByVal oUser As DORVODOR_UserInfo) As DORVODOR_LANLAREL_FolderItem3 Implements IDORVODOR_LANLAREL.CheckOut
        SyncLock oLock
            Dim sUser As String = CheckUser(oUser)
            Dim oNode As XmlElement = Need("Item", sItemID)
            Dim sArchive As String = StoredFile("items", oNode.GetAttribute("ID") & ".zip")
            If Not File.Exists(sArchive) Then Throw New Exception("The archive of document '" & sItemID & "' is missing on the LANLAREL server.")

            sNewDesignID = Guid.NewGuid.ToString.ToUpper
            sCachedFile = sNewDesignID & ".zip"
            File.Copy(sArchive, StoredFile("cache", sCachedFile), True)
            oNode.SetAttribute("UnderChangeStatus", DORVODOR_Proxy_Constants.LANLAREL_UnderChangeStatus_UnderChangeUnavailable)
            oNode.SetAttribute("UnderChangeEntityId", sUser)
            oNode.SetAttribute("NextVersionId", sNewDesignID)
            Save()
            Return ToItem(oNode)
        End SyncLock
    End Function

    Public Function GetLANLARELExceptionLogDetails(ByVal sID As String, ByVal oUser As DORVODOR_UserInfo) As DataSet Implements IDORVODOR_LANLAREL.GetLANLARELExceptionLogDetails
        SyncLock oLock
            CheckUser(oUser)
            Dim oNode As XmlElement = Find("Entry", "ID", sID)
            If oNode Is Nothing Then Throw New Exception("Exception log entry '" & sID & "' does not exist on the LANLAREL server.")
            Dim oDS As New DataSet
            Dim oTable As DataTable = oDS.Tables.Add("Table")
            Dim oDR As DataRow
            For Each oAttribute As XmlAttribute In oNode.Attributes
                oTable.Columns.Add(oAttribute.Name, GetType(String))
            Next
            oDR = oTable.NewRow
            For Each oAttribute As XmlAttribute In oNode.Attributes
                oDR(oAttribute.Name) = oAttribute.Value
            Next
            oTable.Rows.Add(oDR)
            Return oDS
        End SyncLock
    End Function

End Class

Public Class FileUploadService
    Inherits MarshalByRefObject
    Implements IDORVODOR_FileUpload

    Public Overrides Function InitializeLifetimeService() As Object
        Return Nothing
    End Function

    Public Function GetAuthorizationHash(ByVal oUser As DORVODOR_UserInfo) As String Implements IDORVODOR_FileUpload.GetAuthorizationHash
        SyncLock oLock
            Return Login(oUser)
        End SyncLock
    End Function

    Public Function FileBeingProcessed(ByVal oFileInfo As DORVODOR_FileInfo, ByVal oUser As DORVODOR_UserInfo) As Boolean Implements IDORVODOR_FileUpload.FileBeingProcessed
        SyncLock oLock
            CheckUser(oUser)
            Return File.Exists(StoredFile("queue", oFileInfo.FileName))
        End SyncLock
    End Function

    Public Function FileExists(ByVal oFileInfo As DORVODOR_FileInfo, ByVal oUser As DORVODOR_UserInfo) As Boolean Implements IDORVODOR_FileUpload.FileExists
        SyncLock oLock
            CheckUser(oUser)
            Return File.Exists(StoredFile("uploads", oFileInfo.FileName))
        End SyncLock
    End Function

    Public Function VerifyFileCompletion(ByVal oFileInfo As DORVODOR_FileInfo, ByVal oUser As DORVODOR_UserInfo) As Boolean Implements IDORVODOR_FileUpload.VerifyFileCompletion
        SyncLock oLock
            CheckUser(oUser)
            Return Complete(oFileInfo)
        End SyncLock
    End Function

    Public Function GetFileSize(ByVal oFileInfo As DORVODOR_FileInfo, ByVal oUser As DORVODOR_UserInfo) As Long Implements IDORVODOR_FileUpload.GetFileSize
        SyncLock oLock
            CheckUser(oUser)
            Dim sFile As String = StoredFile("uploads", oFileInfo.FileName)
            If Not File.Exists(sFile) Then Return 0
            Return New FileInfo(sFile).Length
        End SyncLock
    End Function

    Public Function CancelUpload(ByVal oFileInfo As DORVODOR_FileInfo, ByVal oUser As DORVODOR_UserInfo) As Boolean Implements IDORVODOR_FileUpload.CancelUpload
        SyncLock oLock
            CheckUser(oUser)
            File.Delete(StoredFile("uploads", oFileInfo.FileName))
            Return True
        End SyncLock
    End Function

    Public Function UploadChunk(ByVal oFileInfo As DORVODOR_FileInfo, ByVal yChunk() As Byte, ByVal iCount As Integer, ByVal oUser As DORVODOR_UserInfo) As Long Implements IDORVODOR_FileUpload.UploadChunk
        SyncLock oLock
            CheckUser(oUser)
            Using oStream As New FileStream(StoredFile("uploads", oFileInfo.FileName), FileMode.Append, FileAccess.Write)
                If oStream.Length + iCount > oFileInfo.FileSize Then Throw New Exception("The upload of '" & oFileInfo.FileName & "' would grow past its size of " & oFileInfo.FileSize & " bytes.")
                oStream.Write(yChunk, 0, iCount)
                Return oStream.Length
            End Using
        End SyncLock
    End Function

    ''' <summary>
    ''' False while the upload is incomplete or differs from the FileInfo. A complete upload goes
    ''' through the queue: a check-in bundle becomes an item, any other file is kept in files\.
    ''' </summary>
    Public Function FinalizeUpload(ByVal oFileInfo As DORVODOR_FileInfo, ByVal oUser As DORVODOR_UserInfo) As Boolean Implements IDORVODOR_FileUpload.FinalizeUpload
        SyncLock oLock
            Dim sUser As String = CheckUser(oUser)
            If Not Complete(oFileInfo) Then Return False
            Dim sQueued As String = StoredFile("queue", oFileInfo.FileName)
            File.Delete(sQueued)
            File.Move(StoredFile("uploads", oFileInfo.FileName), sQueued)
            Try
                If Not CheckIn(sQueued, sUser) Then File.Copy(sQueued, StoredFile("files", oFileInfo.FileName), True)
            Finally
                File.Delete(sQueued)
            End Try
            Return True
        End SyncLock
    End Function

    Private Function Complete(ByVal oFileInfo As DORVODOR_FileInfo) As Boolean
        Dim oStored As New DORVODOR_FileInfo
        oStored.FullPath = StoredFile("uploads", oFileInfo.FileName)
        Return oStored.FullPath <> "" AndAlso oStored.FileSize = oFileInfo.FileSize AndAlso oStored.FileHash = oFileInfo.FileHash
    End Function

    ''' <summary>
    ''' A check-in bundle is a zip holding Manifest.xml and the inner archive the manifest names
    ''' (Design_FileName, "<design ID>_<time>.zip"). The inner archive, left locked, becomes the
    ''' archive of the item whose ID is the design's, in the folder ParentInfo.Folder_ID names;
    ''' an item of that ID is replaced, and the item that was checked out as it becomes its
    ''' previous version. False for any other file.
    ''' </summary>
    Private Function CheckIn(ByVal sBundle As String, ByVal sUser As String) As Boolean
        Dim oZip As ZipFile
        Dim oManifestEntry As ZipEntry = Nothing
        Dim oArchiveEntry As ZipEntry = Nothing
        Dim oManifest As New DORVODOR_Manifest

        Try
            oZip = New ZipFile(sBundle)
        Catch ex As ZipException
            Return False
        End Try
        Try
            For Each oEntry As ZipEntry In oZip
                If oEntry.IsFile AndAlso String.Equals(Path.GetFileName(oEntry.Name), DORVODOR_Manifest.ManifestFileName, StringComparison.OrdinalIgnoreCase) Then oManifestEntry = oEntry
            Next
            If oManifestEntry Is Nothing Then Return False

            Dim sTemp As String = StoredFile("queue", Guid.NewGuid.ToString)
            Directory.CreateDirectory(sTemp)
            Extract(oZip, oManifestEntry, Path.Combine(sTemp, DORVODOR_Manifest.ManifestFileName))
            oManifest.LoadManifestXML(sTemp)
            Directory.Delete(sTemp, True)

            For Each oEntry As ZipEntry In oZip
                If oEntry.IsFile AndAlso String.Equals(Path.GetFileName(oEntry.Name), oManifest.Design_FileName, StringComparison.OrdinalIgnoreCase) Then oArchiveEntry = oEntry
            Next
            If oArchiveEntry Is Nothing Then Throw New Exception("The check-in bundle holds no archive named '" & oManifest.Design_FileName & "'.")
            Dim sDesignID As String = Path.GetFileNameWithoutExtension(oManifest.Design_FileName)
            If sDesignID.Contains("_") Then sDesignID = sDesignID.Substring(0, sDesignID.LastIndexOf("_"c))

            Dim oFolder As XmlElement = Find("Folder", "ID", oManifest.ParentInfo.Folder_ID)
            If oFolder Is Nothing Then Throw New Exception("The folder the manifest names ('" & oManifest.ParentInfo.Folder_ID & "') does not exist on the LANLAREL server.")
            If Not CanWrite(oFolder, sUser) Then Throw New Exception("You do not have 'Edit' permission for folder '" & oFolder.GetAttribute("DisplayName") & "'.")
            Extract(oZip, oArchiveEntry, StoredFile("items", sDesignID & ".zip"))

            Dim iSequence As Integer = 0
            For Each oNode As XmlElement In oFolder.SelectNodes("Item")
                iSequence = Math.Max(iSequence, CInt(Val(oNode.GetAttribute("Sequence"))))
            Next
            iSequence += 1
            Dim oOld As XmlElement = Find("Item", "ID", sDesignID)
            If oOld IsNot Nothing Then
                If oOld.ParentNode Is oFolder Then iSequence = CInt(Val(oOld.GetAttribute("Sequence")))
                oOld.ParentNode.RemoveChild(oOld)
            End If

            Dim sStatus As String = If(oManifest.Default_Status = "", DORVODOR_Proxy_Constants.Manifest_Default_Status_Active, oManifest.Default_Status)
            Dim oItem As XmlElement = Doc.CreateElement("Item")
            oItem.SetAttribute("ID", sDesignID)
            oItem.SetAttribute("DisplayName", If(oManifest.AddFormat.DisplayName = "", sDesignID, oManifest.AddFormat.DisplayName))
            oItem.SetAttribute("Status", sStatus)
            oItem.SetAttribute("StatusDisplayName", sStatus)
            oItem.SetAttribute("UnderChangeStatus", DORVODOR_Proxy_Constants.LANLAREL_UnderChangeStatus_NotUnderChange)
            oItem.SetAttribute("SourceType", "Design")
            oItem.SetAttribute("OwnerId", sUser)
            oItem.SetAttribute("CreateDate", Today.ToString("yyyy-MM-dd"))
            oItem.SetAttribute("IsCurrentVersion", "True")
            oItem.SetAttribute("Version", "1")
            oItem.SetAttribute("Sequence", CStr(iSequence))
            Dim oPrevious As XmlElement = Find("Item", "NextVersionId", sDesignID)
            If oPrevious IsNot Nothing Then
                oItem.SetAttribute("PreviousVersionId", oPrevious.GetAttribute("ID"))
                oItem.SetAttribute("Version", CStr(Val(oPrevious.GetAttribute("Version")) + 1))
                oPrevious.SetAttribute("UnderChangeStatus", DORVODOR_Proxy_Constants.LANLAREL_UnderChangeStatus_NotUnderChange)
                oPrevious.SetAttribute("UnderChangeEntityId", "")
                oPrevious.SetAttribute("IsCurrentVersion", "False")
            End If
            oFolder.AppendChild(oItem)
            Save()
            Return True
        Finally
            oZip.Close()
        End Try
    End Function

    Private Sub Extract(ByVal oZip As ZipFile, ByVal oEntry As ZipEntry, ByVal sTarget As String)
        Using oIn As Stream = oZip.GetInputStream(oEntry), oOut As Stream = File.Create(sTarget)
            oIn.CopyTo(oOut)
        End Using
    End Sub

End Class

Public Class FileDownloadService
    Inherits MarshalByRefObject
    Implements IDORVODOR_FileDownload

    Public Overrides Function InitializeLifetimeService() As Object
        Return Nothing
    End Function

    Public Function GetAuthorizationHash(ByVal oUser As DORVODOR_UserInfo) As String Implements IDORVODOR_FileDownload.GetAuthorizationHash
        SyncLock oLock
            Return Login(oUser)
        End SyncLock
    End Function

    Public Function FileExists(ByVal sFileName As String, ByVal oUser As DORVODOR_UserInfo) As Boolean Implements IDORVODOR_FileDownload.FileExists
        SyncLock oLock
            CheckUser(oUser)
            Return File.Exists(StoredFile("cache", sFileName))
        End SyncLock
    End Function

    Public Function GetFileHash(ByVal sFileName As String, ByVal oUser As DORVODOR_UserInfo) As String Implements IDORVODOR_FileDownload.GetFileHash
        SyncLock oLock
            CheckUser(oUser)
            Dim oStored As New DORVODOR_FileInfo
            oStored.FullPath = Cached(sFileName)
            Return oStored.FileHash
        End SyncLock
    End Function

    Public Function GetFileSize(ByVal sFileName As String, ByVal oUser As DORVODOR_UserInfo) As Long Implements IDORVODOR_FileDownload.GetFileSize
        SyncLock oLock
            CheckUser(oUser)
            Return New FileInfo(Cached(sFileName)).Length
        End SyncLock
    End Function

    Public Function DownloadChunk(ByVal sFileName As String, ByVal lOffset As Long, ByVal iSize As Integer, ByRef iBytesRead As Integer, ByVal oUser As DORVODOR_UserInfo) As Byte() Implements IDORVODOR_FileDownload.DownloadChunk
        SyncLock oLock
            CheckUser(oUser)
            Dim yChunk(iSize - 1) As Byte
            Using oStream As New FileStream(Cached(sFileName), FileMode.Open, FileAccess.Read, FileShare.Read)
                oStream.Position = lOffset
                iBytesRead = oStream.Read(yChunk, 0, iSize)
            End Using
            ReDim Preserve yChunk(iBytesRead - 1)
            Return yChunk
        End SyncLock
    End Function

    Private Function Cached(ByVal sFileName As String) As String
        Dim sFile As String = StoredFile("cache", sFileName)
        If Not File.Exists(sFile) Then Throw New Exception("File '" & sFileName & "' is not on the LANLAREL server.")
        Return sFile
    End Function

End Class
