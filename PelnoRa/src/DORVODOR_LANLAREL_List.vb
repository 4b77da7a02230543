''' <summary>
''' A named list of DORVODOR_LANLAREL_ListItem entries that also carries descriptive text fields and
''' a read-only flag, each starting as an empty string or False. Entries are reached by a position
''' counting from 1 through the default Row property, or by display value. Item compares upper-cased
''' text and returns the first match, or a new empty entry, never Nothing. ToString returns
''' DisplayName, so formatting or displaying the object yields that name.
''' </summary>
<Serializable()> _
Public Class DORVODOR_LANLAREL_List
    Inherits System.Collections.ReadOnlyCollectionBase

    Private sDataText As String = ""
    Private sDescription As String = ""
    Private sDisplayName As String = ""
    Private sID As String = ""
    Private sObjectID As String = ""
    Private bReadonly As Boolean = False
    Private sScope As String = ""

    Public Sub Add(ByVal oRow As DORVODOR_LANLAREL_ListItem)
        MyBase.InnerList.Add(oRow)
    End Sub
    Public Sub Remove(ByVal oRow As DORVODOR_LANLAREL_ListItem)
        MyBase.InnerList.Remove(oRow)
    End Sub
    Public Sub Remove(ByVal iIndex As Integer)
        ' RemoveAt counts from 0, so Remove(1) drops the entry that Row(2) returns.
        MyBase.InnerList.RemoveAt(iIndex)
    End Sub

    Default Public ReadOnly Property Row(ByVal iIndex As Integer) As DORVODOR_LANLAREL_ListItem
        Get
            ' Subtracts one, so Row(1) is the first entry; Row(0) or Row(Count + 1) falls outside
            ' the inner list and throws.
            Return CType(MyBase.InnerList.Item(iIndex - 1), DORVODOR_LANLAREL_ListItem)
        End Get
    End Property
    Public ReadOnly Property Item(ByVal sDisplayValue As String) As DORVODOR_LANLAREL_ListItem
        Get
            Dim oRow As DORVODOR_LANLAREL_ListItem
            Dim sTempDisplayValue As String

            For Each oRow In MyBase.InnerList
                sTempDisplayValue = oRow.DisplayValue
                ' When two entries differ only by case, e.g. "Yes" and "YES", the one added first
                ' is returned.
                If sTempDisplayValue.ToUpper = sDisplayValue.ToUpper Then Return CType(oRow, DORVODOR_LANLAREL_ListItem)
            Next

            ' A miss returns a fresh entry, so changes made to it are not stored in this list.
            Return New DORVODOR_LANLAREL_ListItem
        End Get
    End Property

    Public Sub ClearAll()
        MyBase.InnerList.Clear()
    End Sub

    Public Property DataText() As String
        Get
            Return sDataText
        End Get
        Set(ByVal Value As String)
            sDataText = Value
        End Set
    End Property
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
    Public Property [Readonly]() As Boolean
        Get
            Return bReadonly
        End Get
        Set(ByVal Value As Boolean)
            bReadonly = Value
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

    Public Overrides Function ToString() As String
        Return sDisplayName
    End Function

End Class
