' Stand-in for the vendor's DevExpress.XtraTreeList3.dll, not the vendor's library: the columns of
' a TreeList. A column shows the node values stored at its place in the Columns collection;
' VisibleIndex orders the shown columns (-1 hides one).
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Repository

Namespace Global.DevExpress.XtraTreeList.Columns

    Public Class TreeListOptionsColumn

        Public Property [ReadOnly] As Boolean
        Public Property AllowSort As Boolean = True

    End Class

    Public Class TreeListColumn

        Friend oTree As TreeList
        Private iVisibleIndex As Integer = -1
        Private iWidth As Integer = 75

        Public Property Caption As String = ""
        Public Property FieldName As String = ""
        Public Property Name As String = ""
        Public ReadOnly Property OptionsColumn As New TreeListOptionsColumn
        Public ReadOnly Property Format As New FormatInfo
        ''' <summary>A RepositoryItemPictureEdit here shows the cell values as pictures.</summary>
        Public Property ColumnEdit As RepositoryItem

        Public Property VisibleIndex As Integer
            Get
                Return iVisibleIndex
            End Get
            Set(ByVal value As Integer)
                iVisibleIndex = value
                If oTree IsNot Nothing Then oTree.LayoutChanged()
            End Set
        End Property

        Public Property Width As Integer
            Get
                Return iWidth
            End Get
            Set(ByVal value As Integer)
                iWidth = Math.Max(1, value)
                If oTree IsNot Nothing Then oTree.LayoutChanged()
            End Set
        End Property

        ''' <summary>The place of the column in the Columns collection, where node values are kept.</summary>
        Public ReadOnly Property AbsoluteIndex As Integer
            Get
                If oTree Is Nothing Then Return -1
                Return oTree.Columns.IndexOf(Me)
            End Get
        End Property

    End Class

    Public Class TreeListColumnCollection
        Implements IEnumerable

        Private ReadOnly oList As New List(Of TreeListColumn)
        Private ReadOnly oTree As TreeList

        Friend Sub New(ByVal tree As TreeList)
            oTree = tree
        End Sub

        Public Function Add() As TreeListColumn
            Dim oColumn As New TreeListColumn
            AddRange(New TreeListColumn() {oColumn})
            Return oColumn
        End Function

        Public Sub AddRange(ByVal aColumns As TreeListColumn())
            For Each oColumn As TreeListColumn In aColumns
                oColumn.oTree = oTree
                oList.Add(oColumn)
            Next
            oTree.LayoutChanged()
        End Sub

        Public Sub Clear()
            For Each oColumn As TreeListColumn In oList
                oColumn.oTree = Nothing
            Next
            oList.Clear()
            oTree.LayoutChanged()
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return oList.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal iIndex As Integer) As TreeListColumn
            Get
                Return oList(iIndex)
            End Get
        End Property

        ''' <summary>The column with this field name (case ignored), or Nothing.</summary>
        Default Public ReadOnly Property Item(ByVal sFieldName As String) As TreeListColumn
            Get
                Return oList.Find(Function(c) String.Equals(c.FieldName, sFieldName, StringComparison.OrdinalIgnoreCase))
            End Get
        End Property

        Public Function IndexOf(ByVal oColumn As TreeListColumn) As Integer
            Return oList.IndexOf(oColumn)
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return oList.GetEnumerator()
        End Function

    End Class

End Namespace
