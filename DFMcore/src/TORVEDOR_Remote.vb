''' <summary>
''' The document server's client, over the settings it is made with: the server URL, timeout,
''' transport format and proxy, and the user whose calls it makes. Each call logs in first when the
''' server, user or password has changed since the last login, and carries the authorization hash
''' that login handed out. Server refusals come back as exceptions, which the dialogs show.
''' </summary>
Public Class TORVEDOR_Remote
    Private oSettings As TORVEDOR_CoreSettings
    Private sKey As String
    Private sAuthorizationHash As String = ""
    Private sLoggedInAs As String = Nothing

    Friend Sub New(ByVal oCoreSettings As TORVEDOR_CoreSettings, ByVal sCoreKey As String)
        oSettings = oCoreSettings
        sKey = sCoreKey
    End Sub

    ''' <summary>
    ''' The key that project passwords are compared under (see GetProductDetails).
    ''' </summary>
    Public ReadOnly Property Key() As String
        Get
            Return sKey
        End Get
    End Property

#Region " Connection "

    Private Function LANLAREL() As PelnoRa.IDORVODOR_LANLAREL
        Return New TORVEDOR_RemoteDORVODORClient(oSettings.DORVODOR_URL, oSettings.Timeout, oSettings.TransportFormat, oSettings.ProxySettings).LANLAREL
    End Function

    ''' <summary>
    ''' The settings' user with its authorization hash; a wrong user name or password is refused
    ''' here by the server.
    ''' </summary>
    Private Function User() As PelnoRa.DORVODOR_UserInfo
        Dim oUser As PelnoRa.DORVODOR_UserInfo = oSettings.oUser
        Dim sLogin As String = oSettings.DORVODOR_URL & vbTab & oUser.UserName & vbTab & oUser.UserPassword

        If sLogin <> sLoggedInAs Then
            sAuthorizationHash = LANLAREL().GetAuthorizationHash(oUser)
            sLoggedInAs = sLogin
        End If
        oUser.AuthorizationHash = sAuthorizationHash
        Return oUser
    End Function

#End Region

#Region " Catalogue "

    Public Function FunctionalityExists(ByVal sFunctionality As String) As Boolean
        Return LANLAREL().FunctionalityExists(sFunctionality)
    End Function

    Public Function GetPortalList(ByVal sFilter As String) As PelnoRa.DORVODOR_LANLAREL_PortalList
        Return LANLAREL().GetPortalList(User())
    End Function

    Public Function GetProductList(ByVal sFilter As String) As PelnoRa.DORVODOR_LANLAREL_ProductList
        Return LANLAREL().GetProductList(User())
    End Function

    ''' <summary>
    ''' The portal's products (Name = display name, ID = product ID); the server lists them all, so
    ''' the two flags ask nothing more of it.
    ''' </summary>
    Public Function GetProductListForPortal(ByVal sPortalID As String, ByVal b1 As Boolean, ByVal b2 As Boolean) As PelnoRa.DORVODOR_LANLAREL_NameIdCollection
        Return LANLAREL().GetProductListForPortal(sPortalID, User())
    End Function

    ''' <summary>
    ''' PasswordToUpper comes back encrypted with Key, the form in which the project dialog compares
    ''' the password typed in.
    ''' </summary>
    Public Function GetProductDetails(ByVal sProductID As String) As PelnoRa.DORVODOR_LANLAREL_Product
        Dim oProduct As PelnoRa.DORVODOR_LANLAREL_Product = LANLAREL().GetProductDetails(sProductID, User())
        oProduct.PasswordToUpper = TORVEDOR_Functions.EncryptText(oProduct.PasswordToUpper, sKey)
        Return oProduct
    End Function

    Public Function GetProductFolderTree(ByVal oProduct As PelnoRa.DORVODOR_LANLAREL_ProductInfo) As PelnoRa.DORVODOR_LANLAREL_FolderTree
        Return LANLAREL().GetProductFolderTree(oProduct.Id, User())
    End Function

    ''' <summary>
    ''' The server answers for the folder as it stands; the flag asks nothing more of it.
    ''' </summary>
    Public Sub GetFolderPermissions(ByVal sFolderID As String, ByVal b As Boolean, ByRef bWriteEnabled As Boolean, ByRef bVersioned As Boolean)
        LANLAREL().GetFolderPermissions(sFolderID, bWriteEnabled, bVersioned, User())
    End Sub

    Public Function SubFolderExists(ByVal oParentFolder As PelnoRa.DORVODOR_LANLAREL_Folder, ByVal sFolderName As String) As Boolean
        Return LANLAREL().SubFolderExists(oParentFolder.ID, sFolderName, User())
    End Function

    Public Function CreateSubFolder(ByVal oParentFolder As PelnoRa.DORVODOR_LANLAREL_Folder, ByVal sFolderName As String) As PelnoRa.DORVODOR_LANLAREL_Folder
        Return LANLAREL().CreateSubFolder(oParentFolder.ID, sFolderName, User())
    End Function

    Public Sub RenameFolder(ByVal oFolder As PelnoRa.DORVODOR_LANLAREL_Folder, ByVal sNewFolderName As String)
        LANLAREL().RenameFolder(oFolder.ID, sNewFolderName, User())
    End Sub

    Public Sub DeleteFolder(ByVal oFolder As PelnoRa.DORVODOR_LANLAREL_Folder)
        LANLAREL().DeleteFolder(oFolder.ID, User())
    End Sub

    Public Function GetDefaultValueYesNo(ByVal sApplication As String, ByVal sName As String, ByRef sLevel As String, ByRef sRole As String, ByVal sLibraryID As String, ByVal sCompanyID As String, ByVal sOwnerID As String, ByVal sProductID As String, ByVal sFolderID As String) As String
        Return LANLAREL().GetDefaultValueYesNo(sApplication, sName, sLevel, sRole, sLibraryID, sCompanyID, sOwnerID, sProductID, sFolderID, User())
    End Function

    Public Function GetFolderContents3(ByVal oFolder As PelnoRa.DORVODOR_LANLAREL_Folder) As PelnoRa.DORVODOR_LANLAREL_FolderItemCollection3
        Return LANLAREL().GetFolderContents3(oFolder.ID, User())
    End Function

    ''' <summary>
    ''' The older folder-contents calls, which this server's services do not offer
    ''' (FunctionalityExists answers False for them).
    ''' </summary>
    Public Function GetFolderContents(ByVal oFolder As PelnoRa.DORVODOR_LANLAREL_Folder) As PelnoRa.DORVODOR_LANLAREL_FolderItemCollection
        Throw New NotSupportedException("The DORVODOR server does not offer GetFolderContents.")
    End Function

    Public Function GetFolderContents2(ByVal oFolder As PelnoRa.DORVODOR_LANLAREL_Folder) As PelnoRa.DORVODOR_LANLAREL_FolderItemCollection2
        Throw New NotSupportedException("The DORVODOR server does not offer GetFolderContents2.")
    End Function

    Public Sub TransformFolderItemCollection1(ByVal oSource As PelnoRa.DORVODOR_LANLAREL_FolderItemCollection, ByVal oTarget As PelnoRa.DORVODOR_LANLAREL_FolderItemCollection3)
        TransformFolderItems(oSource, oTarget)
    End Sub

    Public Sub TransformFolderItemCollection2(ByVal oSource As PelnoRa.DORVODOR_LANLAREL_FolderItemCollection2, ByVal oTarget As PelnoRa.DORVODOR_LANLAREL_FolderItemCollection3)
        TransformFolderItems(oSource, oTarget)
    End Sub

    ''' <summary>
    ''' Adds to oTarget a version 3 item for each older item, with each property the two share.
    ''' </summary>
    Private Sub TransformFolderItems(ByVal oSource As IEnumerable, ByVal oTarget As PelnoRa.DORVODOR_LANLAREL_FolderItemCollection3)
        For Each oItem As Object In oSource
            Dim oNewItem As New PelnoRa.DORVODOR_LANLAREL_FolderItem3
            For Each oProperty As System.Reflection.PropertyInfo In oItem.GetType.GetProperties()
                If oProperty.CanRead AndAlso oProperty.CanWrite AndAlso oProperty.GetIndexParameters.Length = 0 Then oProperty.SetValue(oNewItem, oProperty.GetValue(oItem, Nothing), Nothing)
            Next
            oTarget.Add(oNewItem)
        Next
    End Sub

    Public Function GetLANLARELExceptionLogDetails(ByVal sID As String) As DataSet
        Return LANLAREL().GetLANLARELExceptionLogDetails(sID, User())
    End Function

#End Region

#Region " Transfers "

    ''' <summary>
    ''' Uploads the file through frmRemoteUpload, which shows sCaption as its title and sName as its
    ''' prompt. True when the upload was finished and handed to the server.
    ''' </summary>
    Public Function FileUpload(ByVal sFile As String, ByVal sCaption As String, ByVal sName As String, ByVal bDisableResume As Boolean, ByVal bSilentOperation As Boolean, ByVal bTopMost As Boolean) As Boolean
        Using frmUpload As New frmRemoteUpload
            frmUpload.CoreSettings = oSettings
            frmUpload.FullPath = sFile
            frmUpload.Text = sCaption
            frmUpload.lblPrompt.Text = sName
            frmUpload.DisableResume = bDisableResume
            frmUpload.SilentOperation = bSilentOperation
            frmUpload.TopMost = bTopMost
            frmUpload.ShowDialog()
            Return Not frmUpload.FormCancelled
        End Using
    End Function

    ''' <summary>
    ''' Lets the user pick a document (frmRemoteSelectByType, starting at the portal, project and
    ''' folder of oStart when given), checks it out on the server and downloads the copy to check
    ''' out (frmRemoteDownload) into the storage's Temp folder. oFolderTree returns the project's
    ''' folder tree. FormCancelled is True when no document was picked, the server refused, or the
    ''' download did not finish.
    ''' </summary>
    Public Function CheckOut(ByVal oStart As PelnoRa.DORVODOR_ParentInfo, ByVal bPromptForProductPassword As Boolean, ByRef oFolderTree As PelnoRa.DORVODOR_LANLAREL_FolderTree) As TORVEDOR_CheckOutResult
        Dim oResult As New TORVEDOR_CheckOutResult
        Dim oItem As PelnoRa.DORVODOR_LANLAREL_FolderItem3
        Dim sNewDesignID As String = ""
        Dim sCachedFile As String = ""
        Dim sSequenceNumber As String

        Using frmSelect As New frmRemoteSelectByType
            frmSelect.ParentClass = Me
            frmSelect.ParentSettingsCore = oSettings
            frmSelect.SelectType = "Item"
            frmSelect.DefaultApplication = PelnoRa.DORVODOR_Proxy_Constants.Default_Application_AutoCAD
            frmSelect.PromptForProductPassword = bPromptForProductPassword
            ' Active portals and projects; draft and active folders and documents.
            frmSelect.PortalStatus = 2
            frmSelect.ProductStatus = 2
            frmSelect.FolderStatus = 3
            frmSelect.ItemStatus = 3
            If Not oStart Is Nothing Then
                frmSelect.PortalID = oStart.LANLAREL_ID
                frmSelect.ProductID = oStart.Product_ID
                frmSelect.FolderID = oStart.Folder_ID
            End If
            frmSelect.ShowDialog()
            oFolderTree = frmSelect.CurrentFolderTree
            oItem = frmSelect.SelectedItem
            sSequenceNumber = frmSelect.SequenceNumber
        End Using
        If oItem.ID = "" Then
            oResult.FormCancelled = True
            Return oResult
        End If

        Try
            oResult.Item = LANLAREL().CheckOut(oItem.ID, sNewDesignID, sCachedFile, User())
        Catch exp As Exception
            TORVEDOR_Functions.ShowMessage("Server Error", "Cannot Check Out Document", DFMex.FormatMessage(exp.Message), exp.ToString(), True, 0)
            oResult.FormCancelled = True
            Return oResult
        End Try
        oResult.NewDesignID = sNewDesignID
        oResult.NewUnderChangeStatus = oResult.Item.UnderChangeStatus
        oResult.SequenceNumber = CInt(Val(sSequenceNumber))
        oResult.CachedFile = sCachedFile

        Dim sTempFolder As String = System.IO.Path.GetFullPath("C:\TORVEDOR Storage") & "\Temp"
        System.IO.Directory.CreateDirectory(sTempFolder)
        Using frmDownload As New frmRemoteDownload
            frmDownload.CoreSettings = oSettings
            frmDownload.FullPath = sTempFolder & "\" & sCachedFile
            frmDownload.lblPrompt.Text = oResult.Item.DisplayName
            frmDownload.ShowDialog()
            oResult.FormCancelled = frmDownload.FormCancelled
        End Using
        Return oResult
    End Function

#End Region
End Class
