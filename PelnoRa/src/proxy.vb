''' <summary>
''' Typed list classes derived from ReadOnlyCollectionBase, together with plain record classes for
''' audit entries, components, entities, entity roles, defaults and folders, all marked
''' serializable. Each list wraps the protected ArrayList InnerList. Add appends at the end, so rows
''' keep insertion order. Row reads by one-based position, Remove(Integer) deletes by zero-based
''' position, and Item does a linear, case-insensitive search on one key property. On a miss, Item
''' returns a newly constructed empty record instead of Nothing. Most record fields start as empty
''' strings, so an unset record and a failed lookup look alike; only Folder turns stored dates into
''' strings on the way out.
''' </summary>
<System.Serializable()> _
Public Class DORVODOR_LANLAREL_AttributeDefList
    Inherits System.Collections.ReadOnlyCollectionBase

    ''' <summary>
    ''' Nothing is checked here, so the same row can be added twice; Item then finds only the first
    ''' copy. A Nothing entry makes later Item lookups throw NullReferenceException when the scan
    ''' reaches it.
    ''' </summary>
    Public Sub Add(ByVal oRow As DORVODOR_LANLAREL_AttributeDef)
        InnerList.Add(oRow)
    End Sub

    ''' <summary>
    ''' ArrayList.Remove compares with Equals, so unless the row type overrides it, only the same
    ''' instance matches. Only the first match is removed, and a row that is not in the list is
    ''' silently ignored.
    ''' </summary>
    Public Sub Remove(ByVal oRow As DORVODOR_LANLAREL_AttributeDef)
        InnerList.Remove(oRow)
    End Sub

    ''' <summary>
    ''' The position goes straight to RemoveAt and is zero-based, unlike Row, which is one-based. To
    ''' remove what Row(n) returns, call Remove(n - 1). A position below 0 or at or past Count
    ''' raises ArgumentOutOfRangeException.
    ''' </summary>
    Public Sub Remove(ByVal iIndex As Integer)
        InnerList.RemoveAt(iIndex)
    End Sub

    ''' <summary>
    ''' This is the default property, so list(1) is the first row. The index is reduced by one
    ''' before the ArrayList access, so list(0) and list(Count + 1) both raise
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Default Public ReadOnly Property Row(ByVal iIndex As Integer) As DORVODOR_LANLAREL_AttributeDef
        Get
            Return CType(InnerList(iIndex - 1), DORVODOR_LANLAREL_AttributeDef)
        End Get
    End Property

    ''' <summary>
    ''' Both sides are upper-cased before comparing, so "abc" finds a row whose ID is "ABC". When
    ''' IDs repeat, the earliest added row wins. A Nothing argument raises NullReferenceException on
    ''' the first row, but on an empty list it reaches the miss path instead.
    ''' </summary>
    Public ReadOnly Property Item(ByVal sAttributeID As String) As DORVODOR_LANLAREL_AttributeDef
        Get
            For Each b As DORVODOR_LANLAREL_AttributeDef In InnerList
                If b.ID.ToUpper() = sAttributeID.ToUpper() Then
                    Return b
                End If
            Next
            ' The returned row is not added to the list, so changes made to it are lost. The only
            ' way to tell a miss is to inspect the returned key, and a stored row with that same
            ' empty key gives the same answer.
            Return New DORVODOR_LANLAREL_AttributeDef()
        End Get
    End Property

    ''' <summary>
    ''' ReadOnlyCollectionBase exposes no public Clear, so this is the only way for callers to empty
    ''' the list in one step.
    ''' </summary>
    Public Sub ClearAll()
        InnerList.Clear()
    End Sub

End Class

''' <summary>
''' Holds DORVODOR_LANLAREL_Attribute rows and follows the same rules as the list above: Row is
''' one-based, Remove(Integer) is zero-based and Item matches the ID case-insensitively.
''' </summary>
<System.Serializable()> _
Public Class DORVODOR_LANLAREL_AttributeList
    Inherits System.Collections.ReadOnlyCollectionBase

    Public Sub Add(ByVal oRow As DORVODOR_LANLAREL_Attribute)
        InnerList.Add(oRow)
    End Sub

    Public Sub Remove(ByVal oRow As DORVODOR_LANLAREL_Attribute)
        InnerList.Remove(oRow)
    End Sub

    Public Sub Remove(ByVal iIndex As Integer)
        ' A zero-based position, so the first row is removed with Remove(0), whereas Row(1) reads
        ' it.
        InnerList.RemoveAt(iIndex)
    End Sub

    Default Public ReadOnly Property Row(ByVal iIndex As Integer) As DORVODOR_LANLAREL_Attribute
        Get
            Return CType(InnerList(iIndex - 1), DORVODOR_LANLAREL_Attribute)
        End Get
    End Property

    ''' <summary>
    ''' ToUpper uses the current culture. Under a culture whose upper-casing of "i" differs from the
    ''' invariant one, two IDs that match elsewhere can fail to match here.
    ''' </summary>
    Public ReadOnly Property Item(ByVal sAttributeID As String) As DORVODOR_LANLAREL_Attribute
        Get
            For Each b As DORVODOR_LANLAREL_Attribute In InnerList
                If b.ID.ToUpper() = sAttributeID.ToUpper() Then
                    Return b
                End If
            Next
            ' Each miss allocates a separate object, so two failed lookups for the same ID return
            ' two different instances.
            Return New DORVODOR_LANLAREL_Attribute()
        End Get
    End Property

    Public Sub ClearAll()
        InnerList.Clear()
    End Sub

End Class

''' <summary>
''' Here the default property is ContainsID, which returns Boolean. So list("x") answers whether an
''' ID exists instead of fetching a row, and rows are read through Row or Item by name.
''' </summary>
<System.Serializable()> _
Public Class DORVODOR_LANLAREL_AttributeList_2
    Inherits System.Collections.ReadOnlyCollectionBase

    Public Sub Add(ByVal oRow As DORVODOR_LANLAREL_Attribute_2)
        InnerList.Add(oRow)
    End Sub

    ''' <summary>
    ''' Returns True at the first case-insensitive ID match. It returns False for an empty list
    ''' without touching the argument.
    ''' </summary>
    Default Public ReadOnly Property ContainsID(ByVal sAttributeID As String) As Boolean
        Get
            For Each b As DORVODOR_LANLAREL_Attribute_2 In InnerList
                If b.ID.ToUpper() = sAttributeID.ToUpper() Then
                    Return True
                End If
            Next
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Same scan against DisplayName. Add does not check for repeats, so callers that need unique
    ''' display names must test here before adding.
    ''' </summary>
    Public ReadOnly Property ContainsDisplayName(ByVal sDisplayName As String) As Boolean
        Get
            For Each b As DORVODOR_LANLAREL_Attribute_2 In InnerList
                If b.DisplayName.ToUpper() = sDisplayName.ToUpper() Then
                    Return True
                End If
            Next
            Return False
        End Get
    End Property

    Public Sub Remove(ByVal oRow As DORVODOR_LANLAREL_Attribute_2)
        InnerList.Remove(oRow)
    End Sub

    Public Sub Remove(ByVal iIndex As Integer)
        InnerList.RemoveAt(iIndex)
    End Sub

    ''' <summary>
    ''' Row is not the default property in this class, so rows must be read with list.Row(n). It is
    ''' still one-based.
    ''' </summary>
    Public ReadOnly Property Row(ByVal iIndex As Integer) As DORVODOR_LANLAREL_Attribute_2
        Get
            Return CType(InnerList(iIndex - 1), DORVODOR_LANLAREL_Attribute_2)
        End Get
    End Property

    Public ReadOnly Property Item(ByVal sAttributeID As String) As DORVODOR_LANLAREL_Attribute_2
        Get
            For Each b As DORVODOR_LANLAREL_Attribute_2 In InnerList
                If b.ID.ToUpper() = sAttributeID.ToUpper() Then
                    Return b
                End If
            Next
            ' A miss yields a new empty row that is not stored, the same as in the other lists.
            Return New DORVODOR_LANLAREL_Attribute_2()
        End Get
    End Property

    Public Sub ClearAll()
        InnerList.Clear()
    End Sub

End Class

''' <summary>
''' Audit entries are kept in the order they were added. Nothing sorts them by AuditDateTime or
''' stops two entries from sharing an ID.
''' </summary>
<System.Serializable()> _
Public Class DORVODOR_LANLAREL_AuditLogCollection
    Inherits System.Collections.ReadOnlyCollectionBase

    Public Sub Add(ByVal oRow As DORVODOR_LANLAREL_AuditLogEntry)
        InnerList.Add(oRow)
    End Sub

    Public Sub Remove(ByVal oRow As DORVODOR_LANLAREL_AuditLogEntry)
        InnerList.Remove(oRow)
    End Sub

    Public Sub Remove(ByVal iIndex As Integer)
        InnerList.RemoveAt(iIndex)
    End Sub

    Default Public ReadOnly Property Row(ByVal iIndex As Integer) As DORVODOR_LANLAREL_AuditLogEntry
        Get
            Return CType(InnerList(iIndex - 1), DORVODOR_LANLAREL_AuditLogEntry)
        End Get
    End Property

    ''' <summary>
    ''' Searches only the entry's own ID, not ObjectID or EntityID. To collect every entry for one
    ''' object, enumerate the collection and compare ObjectID.
    ''' </summary>
    Public ReadOnly Property Item(ByVal sID As String) As DORVODOR_LANLAREL_AuditLogEntry
        Get
            For Each b As DORVODOR_LANLAREL_AuditLogEntry In InnerList
                If b.ID.ToUpper() = sID.ToUpper() Then
                    Return b
                End If
            Next
            Return New DORVODOR_LANLAREL_AuditLogEntry()
        End Get
    End Property

    Public Sub ClearAll()
        InnerList.Clear()
    End Sub

End Class

''' <summary>
''' An audit record that stores each numeric code (ObjectType, AuditAction, AuditSubAction) next to
''' a separately stored display name. Nothing here keeps a code and its display name in step, so
''' whoever fills the entry must set both.
''' </summary>
<System.Serializable()> _
Public Class DORVODOR_LANLAREL_AuditLogEntry

    Private sID As String = ""

    Private sObjectID As String = ""

    Private iObjectType As Integer = 0

    Private sObjectType_DisplayName As String = ""

    Private sObjectDisplayName As String = ""

    Private sEntityID As String = ""

    Private sEntityDisplayName As String = ""

    ''' <summary>
    ''' Nothing assigned to a Date gives the structure default, Date.MinValue. AuditDateTime returns
    ''' that value until a time is assigned.
    ''' </summary>
    Private dAuditDateTime As Date = Nothing

    Private iAuditAction As Integer = 0

    Private sAuditAction_DisplayName As String = ""

    ''' <summary>
    ''' Starts at 0 like the other numeric codes, so an entry whose actions were never set reports
    ''' code 0.
    ''' </summary>
    Private iAuditSubAction As Integer = 0

    Private sAuditSubAction_DisplayName As String = ""

    Private sMessage As String = ""

    Public Property ID() As String
        Get
            Return Me.sID
        End Get
        Set
            Me.sID = value
        End Set
    End Property

    Public Property ObjectID() As String
        Get
            Return Me.sObjectID
        End Get
        Set
            Me.sObjectID = value
        End Set
    End Property

    Public Property ObjectType() As Integer
        Get
            Return Me.iObjectType
        End Get
        Set
            Me.iObjectType = value
        End Set
    End Property

    Public Property ObjectType_DisplayName() As String
        Get
            Return Me.sObjectType_DisplayName
        End Get
        Set
            Me.sObjectType_DisplayName = value
        End Set
    End Property

    Public Property ObjectDisplayName() As String
        Get
            Return Me.sObjectDisplayName
        End Get
        Set
            Me.sObjectDisplayName = value
        End Set
    End Property

    Public Property EntityID() As String
        Get
            Return Me.sEntityID
        End Get
        Set
            Me.sEntityID = value
        End Set
    End Property

    Public Property EntityDisplayName() As String
        Get
            Return Me.sEntityDisplayName
        End Get
        Set
            Me.sEntityDisplayName = value
        End Set
    End Property

    Public Property AuditDateTime() As Date
        Get
            Return Me.dAuditDateTime
        End Get
        Set
            If IsDate(value) Then
                Me.dAuditDateTime = value
            End If
        End Set
    End Property

    Public Property AuditAction() As Integer
        Get
            Return Me.iAuditAction
        End Get
        Set
            Me.iAuditAction = value
        End Set
    End Property

    Public Property AuditAction_DisplayName() As String
        Get
            Return Me.sAuditAction_DisplayName
        End Get
        Set
            Me.sAuditAction_DisplayName = value
        End Set
    End Property

    Public Property AuditSubAction() As Integer
        Get
            Return Me.iAuditSubAction
        End Get
        Set
            Me.iAuditSubAction = value
        End Set
    End Property

    Public Property AuditSubAction_DisplayName() As String
        Get
            Return Me.sAuditSubAction_DisplayName
        End Get
        Set
            Me.sAuditSubAction_DisplayName = value
        End Set
    End Property

    Public Property Message() As String
        Get
            Return Me.sMessage
        End Get
        Set
            Me.sMessage = value
        End Set
    End Property

    ''' <summary>
    ''' Text conversion of an entry shows only Message, not its time, action or object.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Message
    End Function

End Class

''' <summary>
''' A component record that owns its attribute list. Its text form is its display name.
''' </summary>
<System.Serializable()> _
Public Class DORVODOR_LANLAREL_Component

    ''' <summary>
    ''' A public field created for each instance, so every component starts with its own empty list.
    ''' Callers may replace the field or set it to Nothing. Serializing a component includes this
    ''' list, so the rows it holds must be serializable as well.
    ''' </summary>
    Public Attributes As New DORVODOR_LANLAREL_AttributeList

    ''' <summary>
    ''' Unlike the other string fields, this one has no initializer, so [Class] returns Nothing
    ''' until set. Calling ToUpper or comparing text on it needs a Nothing check first.
    ''' </summary>
    Private sClass As String

    Private sComponentTypeID As String = ""

    Private sComponentTypeName As String = ""

    Private sDescription As String = ""

    Private sDisplayName As String = ""

    Private sID As String = ""

    ''' <summary>
    ''' The brackets are required because Class is a Visual Basic keyword.
    ''' </summary>
    Public Property [Class]() As String
        Get
            Return Me.sClass
        End Get
        Set
            Me.sClass = value
        End Set
    End Property

    Public Property ComponentTypeID() As String
        Get
            Return Me.sComponentTypeID
        End Get
        Set
            Me.sComponentTypeID = value
        End Set
    End Property

    Public Property ComponentTypeName() As String
        Get
            Return Me.sComponentTypeName
        End Get
        Set
            Me.sComponentTypeName = value
        End Set
    End Property

    Public Property Description() As String
        Get
            Return Me.sDescription
        End Get
        Set
            Me.sDescription = value
        End Set
    End Property

    Public Property DisplayName() As String
        Get
            Return Me.sDisplayName
        End Get
        Set
            Me.sDisplayName = value
        End Set
    End Property

    Public Property ID() As String
        Get
            Return Me.sID
        End Get
        Set
            Me.sID = value
        End Set
    End Property

    Public Overrides Function ToString() As String
        Return DisplayName
    End Function

End Class

''' <summary>
''' Components are looked up by ID. Row and Remove use different index bases, as in the other lists.
''' </summary>
<System.Serializable()> _
Public Class DORVODOR_LANLAREL_ComponentList
    Inherits System.Collections.ReadOnlyCollectionBase

    Public Sub Add(ByVal oRow As DORVODOR_LANLAREL_Component)
        InnerList.Add(oRow)
    End Sub

    Public Sub Remove(ByVal oRow As DORVODOR_LANLAREL_Component)
        InnerList.Remove(oRow)
    End Sub

    Public Sub Remove(ByVal iIndex As Integer)
        InnerList.RemoveAt(iIndex)
    End Sub

    Default Public ReadOnly Property Row(ByVal iIndex As Integer) As DORVODOR_LANLAREL_Component
        Get
            Return CType(InnerList(iIndex - 1), DORVODOR_LANLAREL_Component)
        End Get
    End Property

    Public ReadOnly Property Item(ByVal sID As String) As DORVODOR_LANLAREL_Component
        Get
            For Each b As DORVODOR_LANLAREL_Component In InnerList
                If b.ID.ToUpper() = sID.ToUpper() Then
                    Return b
                End If
            Next
            ' A miss returns a component with a new, empty Attributes list. Reading the attributes
            ' of a missing component therefore yields no rows rather than an error.
            Return New DORVODOR_LANLAREL_Component()
        End Get
    End Property

    Public Sub ClearAll()
        InnerList.Clear()
    End Sub

End Class

''' <summary>
''' Lightweight contact record in which every string starts as "". DORVODOR_LANLAREL_Entity derives from it,
''' so full entities can be stored in DORVODOR_LANLAREL_EntityLiteCollection.
''' </summary>
<System.Serializable()> _
Public Class DORVODOR_LANLAREL_EntityLite

    Private sCompany As String = ""

    Private sContactPreference As String = ""

    Private sDisplayName As String = ""

    ''' <summary>
    ''' This field is the key of DORVODOR_LANLAREL_EntityLiteCollection. Because it starts as "",
    ''' looking up "" there matches the first entity that has no address.
    ''' </summary>
    Private sEmailAddress As String = ""

    Private sEntityType As String = ""

    Private sEntityTypeDisplayName As String = ""

    Private sFirstName As String = ""

    Private sID As String = ""

    Private sLastName As String = ""

    Private sLibraryId As String = ""

    Public Property Company() As String
        Get
            Return Me.sCompany
        End Get
        Set
            Me.sCompany = value
        End Set
    End Property

    Public Property ContactPreference() As String
        Get
            Return Me.sContactPreference
        End Get
        Set
            Me.sContactPreference = value
        End Set
    End Property

    Public Property DisplayName() As String
        Get
            Return Me.sDisplayName
        End Get
        Set
            Me.sDisplayName = value
        End Set
    End Property

    Public Property EmailAddress() As String
        Get
            Return Me.sEmailAddress
        End Get
        Set
            Me.sEmailAddress = value
        End Set
    End Property

    Public Property EntityType() As String
        Get
            Return Me.sEntityType
        End Get
        Set
            Me.sEntityType = value
        End Set
    End Property

    Public Property EntityTypeDisplayName() As String
        Get
            Return Me.sEntityTypeDisplayName
        End Get
        Set
            Me.sEntityTypeDisplayName = value
        End Set
    End Property

    Public Property FirstName() As String
        Get
            Return Me.sFirstName
        End Get
        Set
            Me.sFirstName = value
        End Set
    End Property

    Public Property ID() As String
        Get
            Return Me.sID
        End Get
        Set
            Me.sID = value
        End Set
    End Property

    Public Property LastName() As String
        Get
            Return Me.sLastName
        End Get
        Set
            Me.sLastName = value
        End Set
    End Property

    Public Property LibraryId() As String
        Get
            Return Me.sLibraryId
        End Get
        Set
            Me.sLibraryId = value
        End Set
    End Property

    Public Overrides Function ToString() As String
        Return DisplayName
    End Function

End Class

''' <summary>
''' This list is keyed by email address rather than ID, and it offers no lookup by ID. Entities
''' without an address all share the key "".
''' </summary>
<System.Serializable()> _
Public Class DORVODOR_LANLAREL_EntityLiteCollection
    Inherits System.Collections.ReadOnlyCollectionBase

    Public Sub Add(ByVal oRow As DORVODOR_LANLAREL_EntityLite)
        InnerList.Add(oRow)
    End Sub

    ''' <summary>
    ''' Default property, so coll(address) is a Boolean membership test, and rows must be read with
    ''' Row or Item. The comparison is case-insensitive via upper-casing.
    ''' </summary>
    Default Public ReadOnly Property Contains(ByVal sEmailAddress As String) As Boolean
        Get
            For Each b As DORVODOR_LANLAREL_EntityLite In InnerList
                If b.EmailAddress.ToUpper() = sEmailAddress.ToUpper() Then
                    Return True
                End If
            Next
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Matches by Equals, which this record class does not override, so only the same instance is
    ''' removed, even if another entry has an equal email address.
    ''' </summary>
    Public Sub Remove(ByVal oRow As DORVODOR_LANLAREL_EntityLite)
        InnerList.Remove(oRow)
    End Sub

    Public Sub Remove(ByVal iIndex As Integer)
        InnerList.RemoveAt(iIndex)
    End Sub

    Public ReadOnly Property Row(ByVal iIndex As Integer) As DORVODOR_LANLAREL_EntityLite
        Get
            ' Row is not the default here, and it is one-based like the other lists.
            Return CType(InnerList(iIndex - 1), DORVODOR_LANLAREL_EntityLite)
        End Get
    End Property

    ''' <summary>
    ''' A hit may be a stored DORVODOR_LANLAREL_Entity, which TryCast can recover. A miss returns a
    ''' plain DORVODOR_LANLAREL_EntityLite, so a DirectCast of the result to the derived type fails
    ''' on a miss.
    ''' </summary>
    Public ReadOnly Property Item(ByVal sEmailAddress As String) As DORVODOR_LANLAREL_EntityLite
        Get
            For Each b As DORVODOR_LANLAREL_EntityLite In InnerList
                If b.EmailAddress.ToUpper() = sEmailAddress.ToUpper() Then
                    Return b
                End If
            Next
            Return New DORVODOR_LANLAREL_EntityLite()
        End Get
    End Property

    Public Sub ClearAll()
        InnerList.Clear()
    End Sub

End Class

''' <summary>
''' Adds account, address, phone, delivery and status fields to the inherited contact fields. Every
''' added field is a string starting as "", except IsPublic, which starts False.
''' </summary>
<System.Serializable()> _
Public Class DORVODOR_LANLAREL_Entity
    Inherits DORVODOR_LANLAREL_EntityLite

    Private sAccountNumber As String = ""

    Private sAccountType As String = ""

    Private sAddress1 As String = ""

    Private sAddress2 As String = ""

    Private sCellPhone As String = ""

    Private sCity As String = ""

    Private sCountry As String = ""

    Private sDefaultEntityCollectionId As String = ""

    Private sDescription As String = ""

    Private sDuplicateKey As String = ""

    Private sElectronicDeliveryAccount As String = ""

    Private sElectronicDeliveryFormat As String = ""

    Private sElectronicDeliveryMethod As String = ""

    Private sExternalId As String = ""

    Private sFax As String = ""

    Private bIsPublic As Boolean = False

    Private sLoginName As String = ""

    Private sOccupation As String = ""

    ''' <summary>
    ''' Held as a plain ID string; nothing here resolves it to an entity or checks that it exists.
    ''' </summary>
    Private sParentEntityId As String = ""

    Private sPaymentPreference As String = ""

    Private sPostalCode As String = ""

    Private sPrintDeliveryAccount As String = ""

    Private sPrintDeliveryMethod As String = ""

    Private sRegion As String = ""

    Private sStatus As String = ""

    Private sWorkPhone As String = ""

    Public Property AccountNumber() As String
        Get
            Return Me.sAccountNumber
        End Get
        Set
            Me.sAccountNumber = value
        End Set
    End Property

    Public Property AccountType() As String
        Get
            Return Me.sAccountType
        End Get
        Set
            Me.sAccountType = value
        End Set
    End Property

    Public Property Address1() As String
        Get
            Return Me.sAddress1
        End Get
        Set
            Me.sAddress1 = value
        End Set
    End Property

    Public Property Address2() As String
        Get
            Return Me.sAddress2
        End Get
        Set
            Me.sAddress2 = value
        End Set
    End Property

    Public Property CellPhone() As String
        Get
            Return Me.sCellPhone
        End Get
        Set
            Me.sCellPhone = value
        End Set
    End Property

    Public Property City() As String
        Get
            Return Me.sCity
        End Get
        Set
            Me.sCity = value
        End Set
    End Property

    Public Property Country() As String
        Get
            Return Me.sCountry
        End Get
        Set
            Me.sCountry = value
        End Set
    End Property

    Public Property DefaultEntityCollectionId() As String
        Get
            Return Me.sDefaultEntityCollectionId
        End Get
        Set
            Me.sDefaultEntityCollectionId = value
        End Set
    End Property

    Public Property Description() As String
        Get
            Return Me.sDescription
        End Get
        Set
            Me.sDescription = value
        End Set
    End Property

    Public Property DuplicateKey() As String
        Get
            Return Me.sDuplicateKey
        End Get
        Set
            Me.sDuplicateKey = value
        End Set
    End Property

    Public Property ElectronicDeliveryAccount() As String
        Get
            Return Me.sElectronicDeliveryAccount
        End Get
        Set
            Me.sElectronicDeliveryAccount = value
        End Set
    End Property

    Public Property ElectronicDeliveryFormat() As String
        Get
            Return Me.sElectronicDeliveryFormat
        End Get
        Set
            Me.sElectronicDeliveryFormat = value
        End Set
    End Property

    Public Property ElectronicDeliveryMethod() As String
        Get
            Return Me.sElectronicDeliveryMethod
        End Get
        Set
            Me.sElectronicDeliveryMethod = value
        End Set
    End Property

    Public Property ExternalId() As String
        Get
            Return Me.sExternalId
        End Get
        Set
            Me.sExternalId = value
        End Set
    End Property

    Public Property Fax() As String
        Get
            Return Me.sFax
        End Get
        Set
            Me.sFax = value
        End Set
    End Property

    Public Property IsPublic() As Boolean
        Get
            Return Me.bIsPublic
        End Get
        Set
            Me.bIsPublic = value
        End Set
    End Property

    Public Property LoginName() As String
        Get
            Return Me.sLoginName
        End Get
        Set
            Me.sLoginName = value
        End Set
    End Property

    Public Property Occupation() As String
        Get
            Return Me.sOccupation
        End Get
        Set
            Me.sOccupation = value
        End Set
    End Property

    Public Property ParentEntityId() As String
        Get
            Return Me.sParentEntityId
        End Get
        Set
            Me.sParentEntityId = value
        End Set
    End Property

    Public Property PaymentPreference() As String
        Get
            Return Me.sPaymentPreference
        End Get
        Set
            Me.sPaymentPreference = value
        End Set
    End Property

    Public Property PostalCode() As String
        Get
            Return Me.sPostalCode
        End Get
        Set
            Me.sPostalCode = value
        End Set
    End Property

    Public Property PrintDeliveryAccount() As String
        Get
            Return Me.sPrintDeliveryAccount
        End Get
        Set
            Me.sPrintDeliveryAccount = value
        End Set
    End Property

    Public Property PrintDeliveryMethod() As String
        Get
            Return Me.sPrintDeliveryMethod
        End Get
        Set
            Me.sPrintDeliveryMethod = value
        End Set
    End Property

    Public Property Region() As String
        Get
            Return Me.sRegion
        End Get
        Set
            Me.sRegion = value
        End Set
    End Property

    Public Property Status() As String
        Get
            Return Me.sStatus
        End Get
        Set
            Me.sStatus = value
        End Set
    End Property

    Public Property WorkPhone() As String
        Get
            Return Me.sWorkPhone
        End Get
        Set
            Me.sWorkPhone = value
        End Set
    End Property

End Class

''' <summary>
''' Role of an entity within a company. It is identified by EntityRoleId, which is the key that
''' DORVODOR_LANLAREL_EntityRoleCollection searches on.
''' </summary>
<System.Serializable()> _
Public Class DORVODOR_LANLAREL_EntityRole

    Private sCompanyName As String = ""

    Private sCompanyID As String = ""

    Private sDisplayName As String = ""

    Private sEntityRoleId As String = ""

    Public Property CompanyName() As String
        Get
            Return Me.sCompanyName
        End Get
        Set
            Me.sCompanyName = value
        End Set
    End Property

    Public Property CompanyID() As String
        Get
            Return Me.sCompanyID
        End Get
        Set
            Me.sCompanyID = value
        End Set
    End Property

    Public Property DisplayName() As String
        Get
            Return Me.sDisplayName
        End Get
        Set
            Me.sDisplayName = value
        End Set
    End Property

    Public Property EntityRoleId() As String
        Get
            Return Me.sEntityRoleId
        End Get
        Set
            Me.sEntityRoleId = value
        End Set
    End Property

    ''' <summary>
    ''' Text conversion and display of a role show its DisplayName, not the company or role ID.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return DisplayName
    End Function

End Class

''' <summary>
''' Roles are looked up by EntityRoleId. Besides fetching rows, this list can report where a role
''' sits.
''' </summary>
<System.Serializable()> _
Public Class DORVODOR_LANLAREL_EntityRoleCollection
    Inherits System.Collections.ReadOnlyCollectionBase

    Public Sub Add(ByVal oRow As DORVODOR_LANLAREL_EntityRole)
        InnerList.Add(oRow)
    End Sub

    Public Sub Remove(ByVal oRow As DORVODOR_LANLAREL_EntityRole)
        InnerList.Remove(oRow)
    End Sub

    Public Sub Remove(ByVal iIndex As Integer)
        InnerList.RemoveAt(iIndex)
    End Sub

    Default Public ReadOnly Property Row(ByVal iIndex As Integer) As DORVODOR_LANLAREL_EntityRole
        Get
            Return CType(InnerList(iIndex - 1), DORVODOR_LANLAREL_EntityRole)
        End Get
    End Property

    ''' <summary>
    ''' Returns the one-based position of the first role whose EntityRoleId matches, or -1 when
    ''' nothing matches or the list is empty. For example, with roles A, B and C, asking for "b"
    ''' returns 2, and Row(2) returns B. Passing the result to Remove(Integer) needs 1 subtracted
    ''' first.
    ''' </summary>
    Public ReadOnly Property RowIndexByID(ByVal sEntityRoleID As String) As Integer
        Get
            For a As Integer = 1 To Count
                ' Me(a) goes through the default Row property, which subtracts 1 itself, so the
                ' loop runs from 1 to Count inclusive.
                If Me(a).EntityRoleId.ToUpper() = sEntityRoleID.ToUpper() Then
                    Return a
                End If
            Next
            Return -1
        End Get
    End Property

    ''' <summary>
    ''' Same position scan on DisplayName. When several roles share a display name, only the first
    ''' position is returned.
    ''' </summary>
    Public ReadOnly Property RowIndexByDisplayName(ByVal sDisplayName As String) As Integer
        Get
            For a As Integer = 1 To Count
                If Me(a).DisplayName.ToUpper() = sDisplayName.ToUpper() Then
                    Return a
                End If
            Next
            Return -1
        End Get
    End Property

    Public ReadOnly Property Item(ByVal sEntityRoleId As String) As DORVODOR_LANLAREL_EntityRole
        Get
            For Each b As DORVODOR_LANLAREL_EntityRole In InnerList
                If b.EntityRoleId.ToUpper() = sEntityRoleId.ToUpper() Then
                    Return b
                End If
            Next
            Return New DORVODOR_LANLAREL_EntityRole()
        End Get
    End Property

    Public Sub ClearAll()
        InnerList.Clear()
    End Sub

End Class

''' <summary>
''' Groups name-value settings under an application name and an object ID.
''' </summary>
<System.Serializable()> _
Public Class DORVODOR_LANLAREL_Defaults

    Private sApplication As String = ""

    Private sObjectID As String = ""

    ''' <summary>
    ''' Created for each instance, so a new Defaults object always has a collection ready to fill
    ''' unless a caller replaces the field.
    ''' </summary>
    Public NameValues As New DORVODOR_LANLAREL_NameValueCollection

    Public Property Application() As String
        Get
            Return Me.sApplication
        End Get
        Set
            Me.sApplication = value
        End Set
    End Property

    Public Property ObjectID() As String
        Get
            Return Me.sObjectID
        End Get
        Set
            Me.sObjectID = value
        End Set
    End Property

End Class

''' <summary>
''' A folder record. Its three dates are stored as Date but read and written as strings, and its
''' state flags are plain fields.
''' </summary>
<System.Serializable()> _
Public Class DORVODOR_LANLAREL_Folder

    Private sContentChangeStyle As String = ""

    ''' <summary>
    ''' The Date default stands for "no date" here. The date properties compare against it and show
    ''' it as "".
    ''' </summary>
    Private dCreateDate As Date = Nothing

    Private sDisplayName As String = ""

    Private dExpireDate As Date = Nothing

    Private sId As String = ""

    Private bIsDeleted As Boolean = False

    ''' <summary>
    ''' No setter in this class touches this flag, so code that changes a folder must set IsDirty
    ''' itself; the same goes for IsSaved and IsValid.
    ''' </summary>
    Private bIsDirty As Boolean = False

    Private bIsSaved As Boolean = False

    Private bIsValid As Boolean = False

    ''' <summary>
    ''' Version links are stored only as IDs. Nothing here keeps the NextVersionId and
    ''' PreviousVersionId of neighbouring folders consistent.
    ''' </summary>
    Private sNextVersionId As String = ""

    Private sOwnerId As String = ""

    Private sParentFolderId As String = ""

    Private sPreviousVersionId As String = ""

    Private dReleaseDate As Date = Nothing

    Private sRevision As String = ""

    Private sSourceFolderId As String = ""

    Private sStatus As String = ""

    Private sStatusDisplayName As String = ""

    Private sVersion As String = ""

    Private sVersionControlType As String = ""

    ''' <summary>
    ''' Created for each folder, so a new folder's ParentInfo and ParentFolders are not Nothing. As
    ''' public fields they can still be replaced.
    ''' </summary>
    Public ParentInfo As New DORVODOR_ParentInfo

    Public ParentFolders As New DORVODOR_FolderStructure

    Public Property ContentChangeStyle() As String
        Get
            Return Me.sContentChangeStyle
        End Get
        Set
            Me.sContentChangeStyle = value
        End Set
    End Property

    ''' <summary>
    ''' Exposed as String. The getter gives "" for the default date, and otherwise the short-date
    ''' pattern of the current culture, which drops the time of day.
    ''' </summary>
    Public Property CreateDate() As String
        Get
            If Me.dCreateDate = CType(Nothing, Date) Then Return ""
            Return Me.dCreateDate.ToString("d")
        End Get
        Set
            ' IsDate and CDate both parse with the current culture, so text written under one
            ' culture can be read differently under another. Text that does not parse clears the
            ' date, so reading it back gives "".
            If IsDate(value) Then
                Me.dCreateDate = CDate(value)
            Else
                Me.dCreateDate = CType(Nothing, Date)
            End If
        End Set
    End Property

    Public Property DisplayName() As String
        Get
            Return Me.sDisplayName
        End Get
        Set
            Me.sDisplayName = value
        End Set
    End Property

    ''' <summary>
    ''' Uses the same conversion as CreateDate: the default date reads as "", any other date as a
    ''' culture short date.
    ''' </summary>
    Public Property ExpireDate() As String
        Get
            If Me.dExpireDate = CType(Nothing, Date) Then Return ""
            Return Me.dExpireDate.ToString("d")
        End Get
        Set
            ' Invalid text such as "none" resets the stored date instead of keeping the old value.
            ' Assigning "" is therefore how a caller clears the expiry.
            If IsDate(value) Then
                Me.dExpireDate = CDate(value)
            Else
                Me.dExpireDate = CType(Nothing, Date)
            End If
        End Set
    End Property

    Public Property ID() As String
        Get
            Return Me.sId
        End Get
        Set
            Me.sId = value
        End Set
    End Property

    Public Property IsDeleted() As Boolean
        Get
            Return Me.bIsDeleted
        End Get
        Set
            Me.bIsDeleted = value
        End Set
    End Property

    Public Property IsDirty() As Boolean
        Get
            Return Me.bIsDirty
        End Get
        Set
            Me.bIsDirty = value
        End Set
    End Property

    Public Property IsSaved() As Boolean
        Get
            Return Me.bIsSaved
        End Get
        Set
            Me.bIsSaved = value
        End Set
    End Property

    Public Property IsValid() As Boolean
        Get
            Return Me.bIsValid
        End Get
        Set
            Me.bIsValid = value
        End Set
    End Property

    Public Property NextVersionId() As String
        Get
            Return Me.sNextVersionId
        End Get
        Set
            Me.sNextVersionId = value
        End Set
    End Property

    Public Property OwnerId() As String
        Get
            Return Me.sOwnerId
        End Get
        Set
            Me.sOwnerId = value
        End Set
    End Property

    Public Property ParentFolderId() As String
        Get
            Return Me.sParentFolderId
        End Get
        Set
            Me.sParentFolderId = value
        End Set
    End Property

    Public Property PreviousVersionId() As String
        Get
            Return Me.sPreviousVersionId
        End Get
        Set
            Me.sPreviousVersionId = value
        End Set
    End Property

    ''' <summary>
    ''' Round trip: setting a string with a date and a time stores both, but the getter returns only
    ''' the date part. Reading the value and writing it back loses the time.
    ''' </summary>
    Public Property ReleaseDate() As String
        Get
            If Me.dReleaseDate = CType(Nothing, Date) Then Return ""
            Return Me.dReleaseDate.ToString("d")
        End Get
        Set
            If IsDate(value) Then
                Me.dReleaseDate = CDate(value)
            Else
                Me.dReleaseDate = CType(Nothing, Date)
            End If
        End Set
    End Property

    Public Property Revision() As String
        Get
            Return Me.sRevision
        End Get
        Set
            Me.sRevision = value
        End Set
    End Property

    Public Property SourceFolderId() As String
        Get
            Return Me.sSourceFolderId
        End Get
        Set
            Me.sSourceFolderId = value
        End Set
    End Property

    Public Property Status() As String
        Get
            Return Me.sStatus
        End Get
        Set
            Me.sStatus = value
        End Set
    End Property

    Public Property StatusDisplayName() As String
        Get
            Return Me.sStatusDisplayName
        End Get
        Set
            Me.sStatusDisplayName = value
        End Set
    End Property

    Public Property Version() As String
        Get
            Return Me.sVersion
        End Get
        Set
            Me.sVersion = value
        End Set
    End Property

    Public Property VersionControlType() As String
        Get
            Return Me.sVersionControlType
        End Get
        Set
            Me.sVersionControlType = value
        End Set
    End Property

    ''' <summary>
    ''' Reads the field directly, which gives the same result as the DisplayName property.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return sDisplayName
    End Function

End Class
