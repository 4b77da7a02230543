' Wraps an ID and a name in one serializable object and keeps such pairs in a list keyed by ID.
' Add builds each pair from two strings without checking for an existing ID, so duplicates can
' occur. The ID searches compare upper-cased text and find only the first match. ToString gives
' "name : ID", e.g. Name "Red" and ID "7" give "Red : 7".
Option Strict On
Option Explicit On

<Serializable()> _
Public Class DORVODOR_LANLAREL_NameID
    'Used for passing Key,Value pairs
    Private sID As String = ""
    Private sName As String = ""
    Public Property ID() As String
        Get
            Return sID
        End Get
        Set(ByVal Value As String)
            sID = Value
        End Set
    End Property
    Public Property Name() As String
        Get
            Return sName
        End Get
        Set(ByVal Value As String)
            sName = Value
        End Set
    End Property

    Public Overrides Function ToString() As String
        Return sName & " : " & sID
    End Function

End Class
<Serializable()> _
Public Class DORVODOR_LANLAREL_NameIdCollection
    Inherits System.Collections.ReadOnlyCollectionBase

    Public Sub Add(ByVal sName As String, ByVal sID As String)
        Dim oRow As New DORVODOR_LANLAREL_NameID
        oRow.Name = sName
        oRow.ID = sID
        MyBase.InnerList.Add(oRow)
    End Sub

    ''' <summary>
    ''' As the default property, indexing the collection with a string returns whether that ID
    ''' exists, not the pair; Item returns the pair.
    ''' </summary>
    Default Public ReadOnly Property Contains(ByVal sID As String) As Boolean
        Get
            Dim oRow As DORVODOR_LANLAREL_NameID
            Dim sTempID As String

            For Each oRow In MyBase.InnerList
                sTempID = oRow.ID
                If sTempID.ToUpper = sID.ToUpper Then Return True
            Next
            Return False
        End Get
    End Property

    Public Sub Remove(ByVal oRow As DORVODOR_LANLAREL_NameID)
        MyBase.InnerList.Remove(oRow)
    End Sub
    Public Sub Remove(ByVal iIndex As Integer)
        MyBase.InnerList.RemoveAt(iIndex)
    End Sub

    Public ReadOnly Property Row(ByVal iIndex As Integer) As DORVODOR_LANLAREL_NameID
        Get
            ' Positions here count from 1, while Remove by index above counts from 0.
            Return CType(MyBase.InnerList.Item(iIndex - 1), DORVODOR_LANLAREL_NameID)
        End Get
    End Property
    Public ReadOnly Property Item(ByVal sID As String) As DORVODOR_LANLAREL_NameID
        Get
            Dim oRow As DORVODOR_LANLAREL_NameID
            Dim sTempID As String

            For Each oRow In MyBase.InnerList
                sTempID = oRow.ID
                If sTempID.ToUpper = sID.ToUpper Then Return CType(oRow, DORVODOR_LANLAREL_NameID)
            Next

            ' A miss yields a new pair with empty name and ID, not added to the list.
            Return New DORVODOR_LANLAREL_NameID
        End Get
    End Property

    Public Sub ClearAll()
        MyBase.InnerList.Clear()
    End Sub
End Class
