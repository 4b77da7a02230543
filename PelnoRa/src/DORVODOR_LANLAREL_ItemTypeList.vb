' Keeps DORVODOR_LANLAREL_ItemType rows in the inner list of a read-only collection base while
' still exposing Add, Remove and ClearAll, and carries a set of lookup lists in LookupLists. Rows
' are read by a position counting from 1. The searches by ID or display name compare upper-cased
' text, so letter case is ignored.
Option Strict On
Option Explicit On

<Serializable()> _
Public Class DORVODOR_LANLAREL_ItemTypeList
    Inherits System.Collections.ReadOnlyCollectionBase

    Public Sub Add(ByVal oRow As DORVODOR_LANLAREL_ItemType)
        MyBase.InnerList.Add(oRow)
    End Sub
    Public Sub Remove(ByVal oRow As DORVODOR_LANLAREL_ItemType)
        MyBase.InnerList.Remove(oRow)
    End Sub
    ''' <summary>
    ''' RemoveAt counts from 0, so Remove(0) drops the row that Row(1) returns.
    ''' </summary>
    Public Sub Remove(ByVal iIndex As Integer)
        MyBase.InnerList.RemoveAt(iIndex)
    End Sub

    Default Public ReadOnly Property Row(ByVal iIndex As Integer) As DORVODOR_LANLAREL_ItemType
        Get
            Return CType(MyBase.InnerList.Item(iIndex - 1), DORVODOR_LANLAREL_ItemType)
        End Get
    End Property
    ''' <summary>
    ''' Gives the first matching position counting from 1, which suits Row, or -1 if none matches;
    ''' e.g. with IDs "a" and "B", a search for "b" returns 2.
    ''' </summary>
    Public ReadOnly Property RowIndexByID(ByVal sID As String) As Integer
        Get
            Dim i As Integer

            For i = 1 To Count
                If Me(i).ID.ToUpper = sID.ToUpper Then Return i
            Next
            Return -1
        End Get
    End Property

    Public ReadOnly Property RowIndexByDisplayName(ByVal sDisplayName As String) As Integer
        Get
            Dim i As Integer

            For i = 1 To Count
                If Me(i).DisplayName.ToUpper = sDisplayName.ToUpper Then Return i
            Next
            Return -1
        End Get
    End Property

    Public ReadOnly Property Item(ByVal sID As String) As DORVODOR_LANLAREL_ItemType
        Get
            Dim oRow As DORVODOR_LANLAREL_ItemType
            Dim sTempID As String

            For Each oRow In MyBase.InnerList
                sTempID = oRow.ID
                If sTempID.ToUpper = sID.ToUpper Then Return CType(oRow, DORVODOR_LANLAREL_ItemType)
            Next

            ' A miss returns a new ItemType that is not stored in the list, rather than Nothing.
            Return New DORVODOR_LANLAREL_ItemType
        End Get
    End Property

    Public Sub ClearAll()
        MyBase.InnerList.Clear()
    End Sub

    Public LookupLists As New DORVODOR_LANLAREL_ListList
End Class
