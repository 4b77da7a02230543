''' <summary>
''' A set of DORVODOR_LANLAREL_List objects looked up by ID with upper-cased comparison. The default
''' property is Contains, so indexing with a string, e.g. lists("Colors"), yields True or False, not
''' a list. Item returns the first matching list or a new empty one, Row reads by a position
''' counting from 1, and Remove by index counts from 0.
''' </summary>
<Serializable()> _
Public Class DORVODOR_LANLAREL_ListList
    Inherits System.Collections.ReadOnlyCollectionBase

    Public Sub Add(ByVal oRow As DORVODOR_LANLAREL_List)
        MyBase.InnerList.Add(oRow)
    End Sub

    Default Public ReadOnly Property Contains(ByVal sID As String) As Boolean
        Get
            Dim oRow As DORVODOR_LANLAREL_List
            Dim sTempID As String

            For Each oRow In MyBase.InnerList
                sTempID = oRow.ID
                If sTempID.ToUpper = sID.ToUpper Then Return True
            Next
            Return False
        End Get
    End Property

    Public Sub Remove(ByVal oRow As DORVODOR_LANLAREL_List)
        MyBase.InnerList.Remove(oRow)
    End Sub
    Public Sub Remove(ByVal iIndex As Integer)
        MyBase.InnerList.RemoveAt(iIndex)
    End Sub

    Public ReadOnly Property Row(ByVal iIndex As Integer) As DORVODOR_LANLAREL_List
        Get
            Return CType(MyBase.InnerList.Item(iIndex - 1), DORVODOR_LANLAREL_List)
        End Get
    End Property
    Public ReadOnly Property Item(ByVal sID As String) As DORVODOR_LANLAREL_List
        Get
            Dim oRow As DORVODOR_LANLAREL_List
            Dim sTempID As String

            For Each oRow In MyBase.InnerList
                sTempID = oRow.ID
                If sTempID.ToUpper = sID.ToUpper Then Return CType(oRow, DORVODOR_LANLAREL_List)
            Next

            ' The new list is not added here, so entries added to it are not kept in this
            ' collection.
            Return New DORVODOR_LANLAREL_List
        End Get
    End Property

    Public Sub ClearAll()
        MyBase.InnerList.Clear()
    End Sub

End Class
