<Serializable()> _
Public Class DORVODOR_LANLAREL_xRefComponentList
Inherits ReadOnlyCollectionBase

#Region " Functions "

''' <summary>
''' Add accepts any DORVODOR_LANLAREL_Component, but Row and Item cast each entry to
''' DORVODOR_LANLAREL_xRefComponent. Any other type throws InvalidCastException when read.
''' </summary>
Public Sub Add(ByVal oRow As DORVODOR_LANLAREL_Component)
	'Add the component row to the list
	InnerList.Add(oRow)
End Sub

Public Sub Remove(ByVal oRow As DORVODOR_LANLAREL_xRefComponent)
	'Remove the object from the list
	InnerList.Remove(oRow)
End Sub

Public Sub Remove(ByVal iIndex As Integer)
	'Remove the object from the list
	InnerList.RemoveAt(iIndex)
End Sub

#End Region

#Region " Properties "

''' <summary>
''' Counts from 1, while Remove(Integer) counts from 0.
''' </summary>
Default Public ReadOnly Property Row(ByVal iIndex As Integer) As DORVODOR_LANLAREL_xRefComponent
	Get
		'Returned the object stored in the specified index
		Return CType(InnerList(iIndex - 1), DORVODOR_LANLAREL_xRefComponent)
	End Get
End Property

Public ReadOnly Property Item(ByVal sID As String) As DORVODOR_LANLAREL_xRefComponent
	Get
		'Returned the object stored in the specified id
		Dim oRow As DORVODOR_LANLAREL_xRefComponent
		For Each oRow In InnerList
			If oRow.ID.ToUpper = sID.ToUpper Then Return oRow
		Next
		'Return New Component Row
		Return New DORVODOR_LANLAREL_xRefComponent
	End Get
End Property

#End Region

#Region " Sub "

Public Sub ClearAll()
	InnerList.Clear()
End Sub

#End Region

End Class
