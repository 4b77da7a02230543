''' <summary>
''' ID and display-name pairs attached to every DORVODOR_LANLAREL_ProductInfo as its ParentInfo field.
''' </summary>
<Serializable()> _
Public Class DORVODOR_ParentInfo

#Region " Public Declarations "

   ''' <summary>
   ''' Every field starts as an empty string, so a ParentInfo created with a new
   ''' DORVODOR_LANLAREL_ProductInfo reads blank rather than Nothing until it is filled.
   ''' </summary>
   Private sCompanyDisplayName As String = ""
   Private sCompanyID As String = ""
   Private sLANLAREL_DisplayName As String = ""
   Private sLANLAREL_ID As String = ""
   Private sFolderDisplayName As String = ""
   Private sFolderID As String = ""
   Private sProductDisplayName As String = ""
   Private sProductID As String = ""
''' <summary>
''' Library is the only entry with an ID and no display name; every other entry pairs an ID with a
''' display name.
''' </summary>
Private sLibraryID As String = ""
Private sOwnerDisplayName As String = ""
   Private sOwnerID As String = ""
   Private sTypeDisplayName As String = ""
   Private sTypeID As String = ""

#End Region

#Region " Properties "

   ''' <summary>
   ''' The property names put an underscore between the entry and the field, as in
   ''' Company_DisplayName over sCompanyDisplayName, while the backing fields have none.
   ''' </summary>
   Public Property Company_DisplayName() As String
       Get
           Return sCompanyDisplayName
       End Get
       Set(ByVal Value As String)
           sCompanyDisplayName = Value
       End Set
   End Property

   ''' <summary>
   ''' Each setter stores its value as given. Setting an ID does not update or clear the matching
   ''' display name, so the two values in a pair can disagree.
   ''' </summary>
   Public Property Company_ID() As String
       Get
           Return sCompanyID
       End Get
       Set(ByVal Value As String)
           sCompanyID = Value
       End Set
   End Property

   Public Property LANLAREL_DisplayName() As String
       Get
           Return sLANLAREL_DisplayName
       End Get
       Set(ByVal Value As String)
           sLANLAREL_DisplayName = Value
       End Set
   End Property

   Public Property LANLAREL_ID() As String
       Get
           Return sLANLAREL_ID
       End Get
       Set(ByVal Value As String)
           sLANLAREL_ID = Value
       End Set
   End Property

   Public Property Folder_DisplayName() As String
       Get
           Return sFolderDisplayName
       End Get
       Set(ByVal Value As String)
           sFolderDisplayName = Value
       End Set
   End Property

   ''' <summary>
   ''' This is separate from the owning ProductInfo's FolderId; nothing here copies one to the
   ''' other.
   ''' </summary>
   Public Property Folder_ID() As String
       Get
           Return sFolderID
       End Get
       Set(ByVal Value As String)
           sFolderID = Value
       End Set
   End Property

   Public Property Product_DisplayName() As String
       Get
           Return sProductDisplayName
       End Get
       Set(ByVal Value As String)
           sProductDisplayName = Value
       End Set
   End Property

   ''' <summary>
   ''' Product_ID is stored apart from the owning ProductInfo's Id; this class holds no reference
   ''' back to that product.
   ''' </summary>
   Public Property Product_ID() As String
       Get
           Return sProductID
       End Get
       Set(ByVal Value As String)
           sProductID = Value
       End Set
   End Property

   Public Property Library_ID() As String
       Get
           Return sLibraryID
       End Get
       Set(ByVal Value As String)
           sLibraryID = Value
       End Set
   End Property

   Public Property Owner_DisplayName() As String
       Get
           Return sOwnerDisplayName
       End Get
       Set(ByVal Value As String)
           sOwnerDisplayName = Value
       End Set
   End Property

   ''' <summary>
   ''' Owner_ID is likewise kept apart from ProductInfo.OwnerId, with no link between them here.
   ''' </summary>
   Public Property Owner_ID() As String
       Get
           Return sOwnerID
       End Get
       Set(ByVal Value As String)
           sOwnerID = Value
       End Set
   End Property

   Public Property Type_DisplayName() As String
       Get
           Return sTypeDisplayName
       End Get
       Set(ByVal Value As String)
           sTypeDisplayName = Value
       End Set
   End Property

   ''' <summary>
   ''' Type_ID sits beside ProductInfo.ProductTypeId, with no link between them in this class.
   ''' </summary>
   Public Property Type_ID() As String
       Get
           Return sTypeID
       End Get
       Set(ByVal Value As String)
           sTypeID = Value
       End Set
   End Property

#End Region

End Class
