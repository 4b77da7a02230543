''' <summary>
''' Holds one folder-structure entry as six strings: the folder's own ID and display name, plus one
''' child folder and one parent folder, each with an ID and a display name. DORVODOR_FolderStructure
''' stores these rows and matches them on FolderID, upper-casing both sides. When no row matches, it
''' returns a fresh row.
''' </summary>
<Serializable()> _
Public Class DORVODOR_FolderStructure_Row

#Region " Class Level Declaration "

   ''' <summary>
   ''' Every field starts as an empty string, so a row returned by a failed
   ''' DORVODOR_FolderStructure.Item lookup reads as blank values rather than Nothing.
   ''' </summary>
   Private sChildFolderDisplayName As String = ""
   Private sChildFolderID As String = ""
   Private sFolderDisplayName As String = ""
   ''' <summary>
   ''' DORVODOR_FolderStructure.Item finds rows by this value. Setting it to Nothing makes that lookup
   ''' throw NullReferenceException.
   ''' </summary>
   Private sFolderID As String = ""
   Private sParentFolderDisplayName As String = ""
   Private sParentFolderId As String = ""

#End Region

#Region " Properties "

   Public Property ChildFolderDisplayName() As String
       Get
           Return sChildFolderDisplayName
       End Get
       Set(ByVal Value As String)
           sChildFolderDisplayName = Value
       End Set
   End Property

   Public Property ChildFolderID() As String
       Get
           Return sChildFolderID
       End Get
       Set(ByVal Value As String)
           sChildFolderID = Value
       End Set
   End Property

   Public Property FolderDisplayName() As String
       Get
           Return sFolderDisplayName
       End Get
       Set(ByVal Value As String)
           sFolderDisplayName = Value
       End Set
   End Property

   Public Property FolderID() As String
       Get
           Return sFolderID
       End Get
       Set(ByVal Value As String)
           ' The value is stored exactly as given, with no case change, because the collection's
           ' lookup upper-cases both sides when it compares.
           sFolderID = Value
       End Set
   End Property

   Public Property ParentFolderDisplayName() As String
       Get
           Return sParentFolderDisplayName
       End Get
       Set(ByVal Value As String)
           sParentFolderDisplayName = Value
       End Set
   End Property

   Public Property ParentFolderId() As String
       Get
           Return sParentFolderId
       End Get
       Set(ByVal Value As String)
           sParentFolderId = Value
       End Set
   End Property

#End Region

End Class
