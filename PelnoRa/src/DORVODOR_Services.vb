''' <summary>
''' The services of the DORVODOR document server, reached through .NET Remoting at
''' server URL & "/" & DORVODOR_Proxy_Constants.DORVODOR_Service_*. Every call but
''' FunctionalityExists carries the user, whose AuthorizationHash comes from GetAuthorizationHash;
''' the server refuses a call whose hash it did not hand out, and tells its refusals by exception.
''' </summary>
Public Interface IDORVODOR_LANLAREL
    ''' <summary>
    ''' Checks UserName and UserPassword and returns the hash that the later calls carry.
    ''' </summary>
    Function GetAuthorizationHash(ByVal oUser As DORVODOR_UserInfo) As String
    Function FunctionalityExists(ByVal sFunctionality As String) As Boolean
    Function GetPortalList(ByVal oUser As DORVODOR_UserInfo) As DORVODOR_LANLAREL_PortalList
    Function GetProductList(ByVal oUser As DORVODOR_UserInfo) As DORVODOR_LANLAREL_ProductList
    ''' <summary>
    ''' The portal's products, as Name = display name and ID = product ID.
    ''' </summary>
    Function GetProductListForPortal(ByVal sPortalID As String, ByVal oUser As DORVODOR_UserInfo) As DORVODOR_LANLAREL_NameIdCollection
    ''' <summary>
    ''' PasswordProtect tells whether the product has a password; PasswordToUpper then holds that
    ''' password upper-cased, which the client encrypts with its own key before comparing.
    ''' </summary>
    Function GetProductDetails(ByVal sProductID As String, ByVal oUser As DORVODOR_UserInfo) As DORVODOR_LANLAREL_Product
    ''' <summary>
    ''' Every folder of the product, each parent before its children; the root folder has
    ''' ParentFolderId "".
    ''' </summary>
    Function GetProductFolderTree(ByVal sProductID As String, ByVal oUser As DORVODOR_UserInfo) As DORVODOR_LANLAREL_FolderTree
    Sub GetFolderPermissions(ByVal sFolderID As String, ByRef bWriteEnabled As Boolean, ByRef bVersioned As Boolean, ByVal oUser As DORVODOR_UserInfo)
    Function SubFolderExists(ByVal sParentFolderID As String, ByVal sFolderName As String, ByVal oUser As DORVODOR_UserInfo) As Boolean
    Function CreateSubFolder(ByVal sParentFolderID As String, ByVal sFolderName As String, ByVal oUser As DORVODOR_UserInfo) As DORVODOR_LANLAREL_Folder
    Sub RenameFolder(ByVal sFolderID As String, ByVal sNewFolderName As String, ByVal oUser As DORVODOR_UserInfo)
    Sub DeleteFolder(ByVal sFolderID As String, ByVal oUser As DORVODOR_UserInfo)
    ''' <summary>
    ''' "YES" or "NO" for the named default, from the most specific scope that sets it (Folder,
    ''' Project, Owner, Company, Library, then the server-wide value). sLevel returns that scope
    ''' ("" for the server-wide value or none), sRole the role it was decided by ("" for none).
    ''' </summary>
    Function GetDefaultValueYesNo(ByVal sApplication As String, ByVal sName As String, ByRef sLevel As String, ByRef sRole As String, ByVal sLibraryID As String, ByVal sCompanyID As String, ByVal sOwnerID As String, ByVal sProductID As String, ByVal sFolderID As String, ByVal oUser As DORVODOR_UserInfo) As String
    Function GetFolderContents3(ByVal sFolderID As String, ByVal oUser As DORVODOR_UserInfo) As DORVODOR_LANLAREL_FolderItemCollection3
    ''' <summary>
    ''' Puts the item under change and returns it (UnderChangeStatus is the new status, Sequence its
    ''' place in its folder), with the ID of the new version and the name of the copy of the
    ''' item's archive that FileDownload serves.
    ''' </summary>
    Function CheckOut(ByVal sItemID As String, ByRef sNewDesignID As String, ByRef sCachedFile As String, ByVal oUser As DORVODOR_UserInfo) As DORVODOR_LANLAREL_FolderItem3
    Function GetLANLARELExceptionLogDetails(ByVal sID As String, ByVal oUser As DORVODOR_UserInfo) As DataSet
End Interface

''' <summary>
''' Uploads in chunks, by file name; the server checks size and hash against the FileInfo.
''' FinalizeUpload files a check-in bundle as an item.
''' </summary>
Public Interface IDORVODOR_FileUpload
    Function GetAuthorizationHash(ByVal oUser As DORVODOR_UserInfo) As String
    Function FileBeingProcessed(ByVal oFileInfo As DORVODOR_FileInfo, ByVal oUser As DORVODOR_UserInfo) As Boolean
    Function FileExists(ByVal oFileInfo As DORVODOR_FileInfo, ByVal oUser As DORVODOR_UserInfo) As Boolean
    Function VerifyFileCompletion(ByVal oFileInfo As DORVODOR_FileInfo, ByVal oUser As DORVODOR_UserInfo) As Boolean
    Function FinalizeUpload(ByVal oFileInfo As DORVODOR_FileInfo, ByVal oUser As DORVODOR_UserInfo) As Boolean
    Function GetFileSize(ByVal oFileInfo As DORVODOR_FileInfo, ByVal oUser As DORVODOR_UserInfo) As Long
    Function CancelUpload(ByVal oFileInfo As DORVODOR_FileInfo, ByVal oUser As DORVODOR_UserInfo) As Boolean
    ''' <summary>
    ''' Appends the first iCount bytes of yChunk and returns the size now on the server.
    ''' </summary>
    Function UploadChunk(ByVal oFileInfo As DORVODOR_FileInfo, ByVal yChunk() As Byte, ByVal iCount As Integer, ByVal oUser As DORVODOR_UserInfo) As Long
End Interface

''' <summary>
''' Downloads in chunks of the files CheckOut prepared, by file name. GetFileHash gives the hash
''' in DORVODOR_FileInfo's form.
''' </summary>
Public Interface IDORVODOR_FileDownload
    Function GetAuthorizationHash(ByVal oUser As DORVODOR_UserInfo) As String
    Function FileExists(ByVal sFileName As String, ByVal oUser As DORVODOR_UserInfo) As Boolean
    Function GetFileHash(ByVal sFileName As String, ByVal oUser As DORVODOR_UserInfo) As String
    Function GetFileSize(ByVal sFileName As String, ByVal oUser As DORVODOR_UserInfo) As Long
    ''' <summary>
    ''' Up to iSize bytes from lOffset; iBytesRead returns how many (0 at the end).
    ''' </summary>
    Function DownloadChunk(ByVal sFileName As String, ByVal lOffset As Long, ByVal iSize As Integer, ByRef iBytesRead As Integer, ByVal oUser As DORVODOR_UserInfo) As Byte()
End Interface
