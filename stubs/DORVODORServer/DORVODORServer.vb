' Stand-in for the DORVODOR document server (portal LANLAREL). It is NOT the real server, which
' is not to be had: a small console program that answers the client's .NET Remoting calls (the
' services PelnoRa's IDORVODOR_LANLAREL, IDORVODOR_FileUpload and IDORVODOR_FileDownload define)
' on 127.0.0.1 only, over HTTP with the SOAP or the binary formatter.
'
'   mono DORVODORServer.exe <port> <data folder>
'
' serves http://127.0.0.1:<port>/DORVODOR/LANLAREL.rem, .../FileUpload.rem, .../FileDownload.rem;
' the client's server URL is http://127.0.0.1:<port>/DORVODOR. Its state is the data folder, which
' it changes: Catalogue.xml (users, portals, projects, folders, items, defaults, exception log; see
' sample/Catalogue.xml) and the stored files: uploads\ (uploads under way), queue\ (uploads being
' finalized), items\<item ID>.zip (each item's archive), cache\ (checked-out copies to download),
' files\ (finished uploads that are no check-in bundle).

Imports System.Reflection
Imports System.Runtime.Remoting
Imports System.Runtime.Remoting.Channels
Imports System.Runtime.Remoting.Channels.Http
Imports System.Runtime.Serialization.Formatters

Module DORVODORServer

    Sub Main(ByVal args() As String)
        If args.Length <> 2 OrElse Not IsNumeric(args(0)) Then
            Console.Error.WriteLine("usage: mono DORVODORServer.exe <port> <data folder>")
            Environment.Exit(2)
        End If
        Catalogue.Open(args(1))

        Dim oProperties As New Hashtable
        oProperties("name") = "DORVODOR"
        oProperties("port") = CInt(args(0))
        oProperties("bindTo") = "127.0.0.1"
        Dim oSoap As New SoapServerFormatterSinkProvider
        Dim oBinary As New BinaryServerFormatterSinkProvider
        oSoap.TypeFilterLevel = TypeFilterLevel.Full
        oBinary.TypeFilterLevel = TypeFilterLevel.Full
        oSoap.Next = oBinary
        ChannelServices.RegisterChannel(New HttpChannel(oProperties, Nothing, oSoap), False)

        RemotingConfiguration.RegisterWellKnownServiceType(GetType(LANLARELService), "DORVODOR/" & DORVODOR_Proxy_Constants.DORVODOR_Service_LANLAREL, WellKnownObjectMode.Singleton)
        RemotingConfiguration.RegisterWellKnownServiceType(GetType(FileUploadService), "DORVODOR/" & DORVODOR_Proxy_Constants.DORVODOR_Service_FileUpload, WellKnownObjectMode.Singleton)
        RemotingConfiguration.RegisterWellKnownServiceType(GetType(FileDownloadService), "DORVODOR/" & DORVODOR_Proxy_Constants.DORVODOR_Service_FileDownload, WellKnownObjectMode.Singleton)

        Console.WriteLine("DORVODOR stand-in serving " & Catalogue.DataFolder & " at http://127.0.0.1:" & args(0) & "/DORVODOR")
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub

End Module

''' <summary>
''' The catalogue and the stored files. Every service call holds oLock while it works.
''' </summary>
Module Catalogue

    Public DataFolder As String
    Public Doc As New XmlDocument
    Public ReadOnly oLock As New Object
    ''' <summary>
    ''' Made anew at each start, so the hashes handed out end with the server.
    ''' </summary>
    Private ReadOnly sSalt As String = Guid.NewGuid.ToString

    Sub Open(ByVal sFolder As String)
        DataFolder = Path.GetFullPath(sFolder)
        Doc.Load(Path.Combine(DataFolder, "Catalogue.xml"))
    End Sub

    Sub Save()
        Doc.Save(Path.Combine(DataFolder, "Catalogue.xml"))
    End Sub

    ''' <summary>
    ''' The path of a file in a subfolder of the data folder; only the name part of sFileName
    ''' counts.
    ''' </summary>
    Function StoredFile(ByVal sSubFolder As String, ByVal sFileName As String) As String
        Dim sFolder As String = Path.Combine(DataFolder, sSubFolder)
        Directory.CreateDirectory(sFolder)
        If sFileName Is Nothing OrElse Path.GetFileName(sFileName) = "" Then Throw New Exception("No file name given.")
        Return Path.Combine(sFolder, Path.GetFileName(sFileName))
    End Function

    Private Function UserHash(ByVal oUserNode As XmlElement) As String
        Dim oSHA1 As New Security.Cryptography.SHA1Managed
        Dim sText As String = oUserNode.GetAttribute("Name").ToUpper & vbTab & oUserNode.GetAttribute("Password") & vbTab & sSalt
        Return BitConverter.ToString(oSHA1.ComputeHash(Text.Encoding.UTF8.GetBytes(sText))).Replace("-", "")
    End Function

    Function Login(ByVal oUser As DORVODOR_UserInfo) As String
        Dim oNode As XmlElement = Find("User", "Name", oUser.UserName)
        If oNode Is Nothing OrElse oNode.GetAttribute("Password") <> oUser.UserPassword Then
            Throw New Exception("Login refused: the user name or password is not valid on the LANLAREL server.")
        End If
        Return UserHash(oNode)
    End Function

    ''' <summary>
    ''' The name of the calling user, whose hash must be one Login handed out.
    ''' </summary>
    Function CheckUser(ByVal oUser As DORVODOR_UserInfo) As String
        Dim oNode As XmlElement = Find("User", "Name", oUser.UserName)
        If oNode Is Nothing OrElse oUser.AuthorizationHash <> UserHash(oNode) Then
            Throw New Exception("Not authorized: log in to the LANLAREL server first.")
        End If
        Return oNode.GetAttribute("Name")
    End Function

    Function Find(ByVal sTag As String, ByVal sAttribute As String, ByVal sValue As String) As XmlElement
        For Each oNode As XmlElement In Doc.GetElementsByTagName(sTag)
            If String.Equals(oNode.GetAttribute(sAttribute), sValue, StringComparison.OrdinalIgnoreCase) Then Return oNode
        Next
        Return Nothing
    End Function

    Function Need(ByVal sTag As String, ByVal sID As String) As XmlElement
        Dim oNode As XmlElement = Find(sTag, "ID", sID)
        If oNode Is Nothing Then Throw New Exception(sTag & " '" & sID & "' does not exist on the LANLAREL server.")
        Return oNode
    End Function

    ''' <summary>
    ''' Sets each property of oTarget that an attribute of the node names. Passwords are left out:
    ''' a project password leaves the server only as Product.PasswordToUpper.
    ''' </summary>
    Sub Fill(ByVal oNode As XmlElement, ByVal oTarget As Object)
        For Each oAttribute As XmlAttribute In oNode.Attributes
            Dim oProperty As PropertyInfo = oTarget.GetType.GetProperty(oAttribute.Name, BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase)
            If oProperty IsNot Nothing AndAlso oProperty.CanWrite AndAlso oAttribute.Name <> "Password" Then
                oProperty.SetValue(oTarget, Convert.ChangeType(oAttribute.Value, oProperty.PropertyType), Nothing)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Where the node sits: the folder, project and portal holding it, and the portal's owner,
    ''' company and library.
    ''' </summary>
    Function ParentInfoOf(ByVal oNode As XmlElement) As DORVODOR_ParentInfo
        Dim oInfo As New DORVODOR_ParentInfo
        Dim oParent As XmlElement = TryCast(oNode.ParentNode, XmlElement)

        Do While oParent IsNot Nothing
            Select Case oParent.Name
                Case "Folder"
                    If oInfo.Folder_ID = "" Then
                        oInfo.Folder_ID = oParent.GetAttribute("ID")
                        oInfo.Folder_DisplayName = oParent.GetAttribute("DisplayName")
                    End If
                Case "Project"
                    oInfo.Product_ID = oParent.GetAttribute("ID")
                    oInfo.Product_DisplayName = oParent.GetAttribute("DisplayName")
                Case "Portal"
                    oInfo.LANLAREL_ID = oParent.GetAttribute("ID")
                    oInfo.LANLAREL_DisplayName = oParent.GetAttribute("DisplayName")
                    oInfo.Owner_ID = oParent.GetAttribute("OwnerID")
                    oInfo.Owner_DisplayName = oParent.GetAttribute("OwnerName")
                    oInfo.Company_ID = oParent.GetAttribute("CompanyID")
                    oInfo.Company_DisplayName = oParent.GetAttribute("CompanyName")
                    oInfo.Library_ID = oParent.GetAttribute("LibraryID")
            End Select
            oParent = TryCast(oParent.ParentNode, XmlElement)
        Loop
        Return oInfo
    End Function

    Function ToFolder(ByVal oNode As XmlElement) As DORVODOR_LANLAREL_Folder
        Dim oFolder As New DORVODOR_LANLAREL_Folder
        Fill(oNode, oFolder)
        oFolder.ParentInfo = ParentInfoOf(oNode)
        oFolder.ParentFolderId = oFolder.ParentInfo.Folder_ID
        Return oFolder
    End Function

    Function ToItem(ByVal oNode As XmlElement) As DORVODOR_LANLAREL_FolderItem3
        Dim oItem As New DORVODOR_LANLAREL_FolderItem3
        Fill(oNode, oItem)
        oItem.ParentInfo = ParentInfoOf(oNode)
        Return oItem
    End Function

    ''' <summary>
    ''' WriteUsers (names separated by commas, or *) of the folder or, where it sets none, of the
    ''' nearest folder above it.
    ''' </summary>
    Function CanWrite(ByVal oFolder As XmlElement, ByVal sUser As String) As Boolean
        Do While oFolder IsNot Nothing AndAlso oFolder.Name = "Folder"
            If oFolder.HasAttribute("WriteUsers") Then
                For Each sName As String In oFolder.GetAttribute("WriteUsers").Split(","c)
                    If sName.Trim = "*" OrElse String.Equals(sName.Trim, sUser, StringComparison.OrdinalIgnoreCase) Then Return True
                Next
                Return False
            End If
            oFolder = TryCast(oFolder.ParentNode, XmlElement)
        Loop
        Return False
    End Function

    Function Versioned(ByVal oFolder As XmlElement) As Boolean
        Return oFolder.GetAttribute("VersionControlType") <> "" AndAlso oFolder.GetAttribute("Status") <> "Draft"
    End Function

    ''' <summary>
    ''' Refuses a change to the folder that the user may not make; a root folder is refused too
    ''' unless bRootAllowed.
    ''' </summary>
    Sub CheckEdit(ByVal oFolder As XmlElement, ByVal sUser As String, ByVal bRootAllowed As Boolean)
        If Not bRootAllowed AndAlso oFolder.ParentNode.Name <> "Folder" Then Throw New Exception("The root folder of a project can not be changed.")
        If Versioned(oFolder) Then Throw New Exception("Folder '" & oFolder.GetAttribute("DisplayName") & "' has version control turned on and is not draft.")
        If Not CanWrite(oFolder, sUser) Then Throw New Exception("You do not have 'Edit' permission for folder '" & oFolder.GetAttribute("DisplayName") & "'.")
    End Sub

    Function SubFolder(ByVal oParent As XmlElement, ByVal sName As String) As XmlElement
        For Each oNode As XmlElement In oParent.SelectNodes("Folder")
            If String.Equals(oNode.GetAttribute("DisplayName"), sName, StringComparison.OrdinalIgnoreCase) Then Return oNode
        Next
        Return Nothing
    End Function

End Module
