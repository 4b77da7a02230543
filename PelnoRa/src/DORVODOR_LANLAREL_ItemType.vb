''' <summary>
''' Item type definition together with its attribute definitions. Every string field starts as ""
''' rather than Nothing.
''' </summary>
<Serializable()> _
Public Class DORVODOR_LANLAREL_ItemType
    ''' <summary>
    ''' Public field rather than a property, created with the instance so it is never Nothing until
    ''' a caller assigns over it; callers add attribute definitions to this list directly.
    ''' </summary>
    Public Attributes As New DORVODOR_LANLAREL_AttributeDefList

    Private sDescription As String = ""

    Private sDisplayName As String = ""
    Private sID As String = ""
    Private sObjectID As String = ""
    Private sScope As String = ""
    Private sStatus As String = ""
    Private sStatusDisplayName As String = ""
    ''' <summary>
    ''' Kept apart from Attributes: nothing in this class works it out from the list, so whoever
    ''' fills Attributes must also set this flag to match.
    ''' </summary>
    Private bHasRequiredAttributes As Boolean = False

    ''' <summary>
    ''' Each setter stores Value unchecked, so assigning Nothing replaces the "" default and the
    ''' getter then returns Nothing.
    ''' </summary>
    Public Property Description() As String
        Get
            Return sDescription
        End Get
        Set(ByVal Value As String)
            sDescription = Value
        End Set
    End Property
    Public Property DisplayName() As String
        Get
            Return sDisplayName
        End Get
        Set(ByVal Value As String)
            sDisplayName = Value
        End Set
    End Property
    Public Property ID() As String
        Get
            Return sID
        End Get
        Set(ByVal Value As String)
            sID = Value
        End Set
    End Property
    Public Property ObjectID() As String
        Get
            Return sObjectID
        End Get
        Set(ByVal Value As String)
            sObjectID = Value
        End Set
    End Property
    Public Property Scope() As String
        Get
            Return sScope
        End Get
        Set(ByVal Value As String)
            sScope = Value
        End Set
    End Property
    Public Property Status() As String
        Get
            Return sStatus
        End Get
        Set(ByVal Value As String)
            sStatus = Value
        End Set
    End Property
    Public Property HasRequiredAttributes() As Boolean
        Get
            Return bHasRequiredAttributes
        End Get
        Set(ByVal Value As Boolean)
            bHasRequiredAttributes = Value
        End Set
    End Property
    ''' <summary>
    ''' Held separately from Status; changing one does not update the other.
    ''' </summary>
    Public Property StatusDisplayName() As String
        Get
            Return sStatusDisplayName
        End Get
        Set(ByVal Value As String)
            sStatusDisplayName = Value
        End Set
    End Property

    ''' <summary>
    ''' Windows Forms list controls use ToString for display text when no DisplayMember is set, so
    ''' changing this changes what users see.
    ''' </summary>
    Public Overrides Function ToString() As String
        ' An item whose DisplayName was never set shows as empty text, for example a blank row in
        ' a list box.
        Return DisplayName
    End Function

End Class
