<Serializable()> _
Public Class DORVODOR_LANLAREL_ProductList
	Inherits ReadOnlyCollectionBase

#Region " Functions "

	Public Sub Add(ByVal oRow As DORVODOR_LANLAREL_ProductInfo)
		'Add the product row to the list
		InnerList.Add(oRow)
	End Sub

	Public Sub Remove(ByVal oRow As DORVODOR_LANLAREL_ProductInfo)
		'Remove the object from the list
		InnerList.Remove(oRow)
	End Sub

	''' <summary>
	''' The index goes to RemoveAt unchanged, so it counts from 0, unlike Row.
	''' </summary>
	Public Sub Remove(ByVal iIndex As Integer)
		'Remove the object from the list
		InnerList.RemoveAt(iIndex)
	End Sub

#End Region

#Region " Properties "

	''' <summary>
	''' Row counts from 1. Row(1) is the first entry, and Row(0) throws
	''' ArgumentOutOfRangeException.
	''' </summary>
	Default Public ReadOnly Property Row(ByVal iIndex As Integer) As DORVODOR_LANLAREL_ProductInfo
		Get
			'Returned the object stored in the specified index
			Return CType(InnerList(iIndex - 1), DORVODOR_LANLAREL_ProductInfo)
		End Get
	End Property

	''' <summary>
	''' Matching ignores case. A miss returns a new empty row, never Nothing, so check for an
	''' empty Id.
	''' </summary>
	Public ReadOnly Property Item(ByVal sProductID As String) As DORVODOR_LANLAREL_ProductInfo
		Get
			'Returned the object stored in the specified id
			Dim oRow As DORVODOR_LANLAREL_ProductInfo
			For Each oRow In InnerList
				If oRow.Id.ToUpper = sProductID.ToUpper Then Return oRow
			Next
			'Return New Product Row
			Return New DORVODOR_LANLAREL_ProductInfo
		End Get
	End Property

#End Region

#Region " Sub "

	Public Sub ClearAll()
		InnerList.Clear()
	End Sub

#End Region

End Class
