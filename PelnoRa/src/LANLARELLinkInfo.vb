''' <summary>
''' Describes links and collects them. DORVODOR_LANLAREL_LinkInfo holds link and object IDs, types,
''' a relationship name and extended text, all starting as empty strings, and its ToString builds a
''' readable label from them. DORVODOR_LANLAREL_LinkList stores these and, using upper-cased
''' comparison, answers whether any link has a given ID, object ID or object type. Its default
''' property is ContainsID, so indexing the list with a string gives a Boolean; Item is the lookup
''' that returns a link by ID.
''' </summary>
<Serializable()> _
Public Class DORVODOR_LANLAREL_LinkInfo

    Private sID As String = ""
    Private sObjectId As String = ""
    Private sObjectType As String = ""
    Private sLinkType As String = ""
    Private sLoadingObjectID As String = ""
    Private sRelationShip As String = ""
    Private sExtendedInformation As String = ""

    ''' <summary>
    ''' Scratch field for ToString. It is overwritten on each call and, as a field of a serializable
    ''' class, is serialized with the rest.
    ''' </summary>
    Private sReturn As String = ""

    Public Property ID() As String
        Get
            Return sID
        End Get
        Set(ByVal Value As String)
            sID = Value
        End Set
    End Property
    Public Property ObjectId() As String
        Get
            Return sObjectId
        End Get
        Set(ByVal Value As String)
            sObjectId = Value
        End Set
    End Property
    Public Property ObjectType() As String
        Get
            Return sObjectType
        End Get
        Set(ByVal Value As String)
            sObjectType = Value
        End Set
    End Property
    Public Property LinkType() As String
        Get
            Return sLinkType
        End Get
        Set(ByVal Value As String)
            sLinkType = Value
        End Set
    End Property
    Public Property LoadingObjectID() As String
        Get
            Return sLoadingObjectID
        End Get
        Set(ByVal Value As String)
            sLoadingObjectID = Value
        End Set
    End Property
    Public Property RelationShip() As String
        Get
            Return sRelationShip
        End Get
        Set(ByVal Value As String)
            sRelationShip = Value
        End Set
    End Property
    Public Property ExtendedInformation() As String
        Get
            Return sExtendedInformation
        End Get
        Set(ByVal Value As String)
            sExtendedInformation = Value
        End Set
    End Property

    Public Overrides Function ToString() As String
        ' VB Trim removes spaces only; if RelationShip and ObjectType are both empty or spaces, no
        ' label is built. With only ObjectType "Item" set, the result is " Item Link", with a
        ' leading space.
        If Trim(RelationShip & ObjectType) = "" Then Return ""
        sReturn = RelationShip & " " & ObjectType & " Link"
        ' The text before the first "||" is appended in parentheses: RelationShip "Parent",
        ' ObjectType "Item" and ExtendedInformation "Spec||42" give "Parent Item Link (Spec)".
        ' Without "||" nothing is appended, and a leading "||" gives " ()". If ExtendedInformation
        ' is set to Nothing, this line throws.
        If ExtendedInformation.Contains("||") Then
            sReturn &= " (" & ExtendedInformation.Substring(0, ExtendedInformation.IndexOf("||")) & ")"
        End If
        Return sReturn
    End Function

End Class

<Serializable()> _
Public Class DORVODOR_LANLAREL_LinkList
    Inherits System.Collections.ReadOnlyCollectionBase

    Public Sub Add(ByVal oRow As DORVODOR_LANLAREL_LinkInfo)
        MyBase.InnerList.Add(oRow)
    End Sub

    Default Public ReadOnly Property ContainsID(ByVal sLinkID As String) As Boolean
        Get
            Dim oRow As DORVODOR_LANLAREL_LinkInfo
            Dim sTempID As String

            For Each oRow In MyBase.InnerList
                sTempID = oRow.ID
                If sTempID.ToUpper = sLinkID.ToUpper Then Return True
            Next
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Compares object IDs, not link IDs, and stops at the first match.
    ''' </summary>
    Public ReadOnly Property ContainsObjectID(ByVal sObjectID As String) As Boolean
        Get
            Dim oRow As DORVODOR_LANLAREL_LinkInfo
            Dim sTempObjectID As String

            For Each oRow In MyBase.InnerList
                sTempObjectID = oRow.ObjectId
                If sTempObjectID.ToUpper = sObjectID.ToUpper Then Return True
            Next
            Return False
        End Get
    End Property

    Public ReadOnly Property ContainsObjectType(ByVal sObjectType As String) As Boolean
        Get
            Dim oRow As DORVODOR_LANLAREL_LinkInfo
            Dim sTempObjectType As String

            For Each oRow In MyBase.InnerList
                sTempObjectType = oRow.ObjectType
                If sTempObjectType.ToUpper = sObjectType.ToUpper Then Return True
            Next
            Return False
        End Get
    End Property

    Public Sub Remove(ByVal oRow As DORVODOR_LANLAREL_LinkInfo)
        MyBase.InnerList.Remove(oRow)
    End Sub
    ''' <summary>
    ''' RemoveAt counts from 0, while Row below counts from 1.
    ''' </summary>
    Public Sub Remove(ByVal iIndex As Integer)
        MyBase.InnerList.RemoveAt(iIndex)
    End Sub

    Public ReadOnly Property Row(ByVal iIndex As Integer) As DORVODOR_LANLAREL_LinkInfo
        Get
            Return CType(MyBase.InnerList.Item(iIndex - 1), DORVODOR_LANLAREL_LinkInfo)
        End Get
    End Property
    Public ReadOnly Property Item(ByVal sLinkID As String) As DORVODOR_LANLAREL_LinkInfo
        Get
            Dim oRow As DORVODOR_LANLAREL_LinkInfo
            Dim sTempID As String

            For Each oRow In MyBase.InnerList
                sTempID = oRow.ID
                If sTempID.ToUpper = sLinkID.ToUpper Then Return CType(oRow, DORVODOR_LANLAREL_LinkInfo)
            Next

            ' A miss returns a new LinkInfo that the list does not hold; its ToString gives ""
            ' because its fields start empty.
            Return New DORVODOR_LANLAREL_LinkInfo
        End Get
    End Property

    Public Sub ClearAll()
        MyBase.InnerList.Clear()
    End Sub
End Class
