' Stand-in for the vendor's DevExpress.XtraTreeList3.dll, not the vendor's library: the nodes of a
' TreeList (a value per column, images, children), the node collections and the selection.
Imports DevExpress.XtraTreeList.Columns

Namespace Global.DevExpress.XtraTreeList.Nodes

    Public Class TreeListNode

        Friend oTree As TreeList
        Friend oValues As Object()
        Friend bExpanded As Boolean = False
        Private ReadOnly iId As Integer
        Private ReadOnly oParent As TreeListNode
        Private ReadOnly oNodes As TreeListNodes
        Private iImageIndex As Integer = -1
        Private iSelectImageIndex As Integer = -1

        Friend Sub New(ByVal tree As TreeList, ByVal id As Integer, ByVal parent As TreeListNode, ByVal aValues As Object())
            oTree = tree
            iId = id
            oParent = parent
            oNodes = New TreeListNodes(tree)
            oValues = aValues
        End Sub

        ''' <summary>Unique in its tree; AppendNode takes it to name a parent.</summary>
        Public ReadOnly Property Id As Integer
            Get
                Return iId
            End Get
        End Property

        Public ReadOnly Property ParentNode As TreeListNode
            Get
                Return oParent
            End Get
        End Property

        Public ReadOnly Property Nodes As TreeListNodes
            Get
                Return oNodes
            End Get
        End Property

        ''' <summary>The tree that holds the node; Nothing once it is removed.</summary>
        Public ReadOnly Property TreeList As TreeList
            Get
                Return oTree
            End Get
        End Property

        Public ReadOnly Property Level As Integer
            Get
                If oParent Is Nothing Then Return 0
                Return oParent.Level + 1
            End Get
        End Property

        Public Property Expanded As Boolean
            Get
                Return bExpanded
            End Get
            Set(ByVal value As Boolean)
                bExpanded = value
                If oTree IsNot Nothing Then oTree.LayoutChanged()
            End Set
        End Property

        ''' <summary>The image (in the tree's SelectImageList) drawn while the node is not focused.</summary>
        Public Property ImageIndex As Integer
            Get
                Return iImageIndex
            End Get
            Set(ByVal value As Integer)
                iImageIndex = value
                If oTree IsNot Nothing Then oTree.Invalidate()
            End Set
        End Property

        ''' <summary>The image drawn while the node is focused.</summary>
        Public Property SelectImageIndex As Integer
            Get
                Return iSelectImageIndex
            End Get
            Set(ByVal value As Integer)
                iSelectImageIndex = value
                If oTree IsNot Nothing Then oTree.Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' The value in a column, named by its field name, its index in Columns, or the column
        ''' itself; Nothing for a column the tree does not have.
        ''' </summary>
        Public Function GetValue(ByVal oColumn As Object) As Object
            Dim i As Integer = ColumnIndex(oColumn)
            If i < 0 OrElse i >= oValues.Length Then Return Nothing
            Return oValues(i)
        End Function

        Public Sub SetValue(ByVal oColumn As Object, ByVal oValue As Object)
            Dim i As Integer = ColumnIndex(oColumn)
            If i < 0 Then Return
            If i >= oValues.Length Then ReDim Preserve oValues(i)
            oValues(i) = oValue
            If oTree IsNot Nothing Then oTree.Invalidate()
        End Sub

        Private Function ColumnIndex(ByVal oColumn As Object) As Integer
            If TypeOf oColumn Is TreeListColumn Then Return DirectCast(oColumn, TreeListColumn).AbsoluteIndex
            If TypeOf oColumn Is String Then
                If oTree Is Nothing OrElse oTree.Columns(CStr(oColumn)) Is Nothing Then Return -1
                Return oTree.Columns(CStr(oColumn)).AbsoluteIndex
            End If
            Return CInt(oColumn)
        End Function

    End Class

    Public Class TreeListNodes
        Implements IEnumerable

        Friend ReadOnly oList As New List(Of TreeListNode)
        Private ReadOnly oTree As TreeList

        Friend Sub New(ByVal tree As TreeList)
            oTree = tree
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return oList.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal iIndex As Integer) As TreeListNode
            Get
                Return oList(iIndex)
            End Get
        End Property

        ''' <summary>Removes the node, with the nodes under it, when it is in this collection.</summary>
        Public Sub Remove(ByVal oNode As TreeListNode)
            If oList.Contains(oNode) Then oTree.RemoveNode(oNode)
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return oList.GetEnumerator()
        End Function

    End Class

    ''' <summary>
    ''' The selected nodes. Every change raises the tree's SelectionChanged.
    ''' </summary>
    Public Class TreeListMultiSelection
        Implements IEnumerable

        Private ReadOnly oList As New List(Of TreeListNode)
        Private ReadOnly oTree As TreeList

        Friend Sub New(ByVal tree As TreeList)
            oTree = tree
        End Sub

        Public Sub Add(ByVal oNode As TreeListNode)
            If oNode Is Nothing OrElse oList.Contains(oNode) Then Return
            oList.Add(oNode)
            oTree.OnSelectionChanged()
        End Sub

        Public Sub Remove(ByVal oNode As TreeListNode)
            If oList.Remove(oNode) Then oTree.OnSelectionChanged()
        End Sub

        Public Sub Clear()
            If oList.Count = 0 Then Return
            oList.Clear()
            oTree.OnSelectionChanged()
        End Sub

        ''' <summary>Makes the node the only one selected.</summary>
        Friend Sub SetOnly(ByVal oNode As TreeListNode)
            If oList.Count = 1 AndAlso oList(0) Is oNode Then Return
            oList.Clear()
            oList.Add(oNode)
            oTree.OnSelectionChanged()
        End Sub

        Public Function Contains(ByVal oNode As TreeListNode) As Boolean
            Return oList.Contains(oNode)
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return oList.Count
            End Get
        End Property

        ''' <summary>The selected node at this place, or Nothing past the end.</summary>
        Default Public ReadOnly Property Item(ByVal iIndex As Integer) As TreeListNode
            Get
                If iIndex < 0 OrElse iIndex >= oList.Count Then Return Nothing
                Return oList(iIndex)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return oList.ToArray().GetEnumerator()
        End Function

    End Class

End Namespace
