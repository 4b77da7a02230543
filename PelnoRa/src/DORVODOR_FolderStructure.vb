<Serializable()> _
Public Class DORVODOR_FolderStructure
	Inherits ReadOnlyCollectionBase

#Region " Functions "

	Public Sub Add(ByVal oRow As DORVODOR_FolderStructure_Row)
		'Add the item to the list
		InnerList.Add(oRow)
	End Sub

	''' <summary>
	''' ArrayList.Remove drops only the first matching entry and does nothing if none matches.
	''' </summary>
	Public Sub Remove(ByVal oRow As DORVODOR_FolderStructure_Row)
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
	''' Counts from 1. Remove(Integer) passes its index to RemoveAt unchanged, so it counts from
	''' 0.
	''' </summary>
	Default Public ReadOnly Property Row(ByVal iIndex As Integer) As DORVODOR_FolderStructure_Row
		Get
			'Returned the object stored in the specified index
			Return CType(InnerList(iIndex - 1), DORVODOR_FolderStructure_Row)
		End Get
	End Property

	''' <summary>
	''' Matches FolderID only, ignoring case. A miss returns a new empty row, not Nothing.
	''' </summary>
	Public ReadOnly Property Item(ByVal sFolderID As String) As DORVODOR_FolderStructure_Row
		Get
			'Returned the object stored in the specified id
			Dim oRow As DORVODOR_FolderStructure_Row
			For Each oRow In InnerList
				If oRow.FolderID.ToUpper = sFolderID.ToUpper Then Return oRow
			Next
			'Return New FolderStructure_Row
			Return New DORVODOR_FolderStructure_Row
		End Get
	End Property

#End Region

#Region " Sub "

	Public Sub ClearAll()
		InnerList.Clear()
	End Sub

#End Region

End Class
