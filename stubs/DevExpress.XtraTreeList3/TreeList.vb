' Stand-in for the vendor's DevExpress.XtraTreeList3.dll, not the vendor's library: a tree list
' drawn over a Windows Forms control. It shows its nodes in rows and its columns side by side
' (the first shown column carries the indent, the expand button and the node image), scrolls,
' focuses, selects, hit-tests and raises FocusedNodeChanged, SelectionChanged and, for each cell
' it draws, CustomDrawNodeCell. Nodes are appended one by one (unbound load) or made from the rows
' of a DataTable given as DataSource. TreeLineStyle is a plain property bag: no tree lines are drawn.
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraTreeList.Columns
Imports DevExpress.XtraTreeList.Nodes

Namespace Global.DevExpress.XtraTreeList

    ''' <summary>
    ''' Node data lives in the nested lists of TreeListNodes, and painting, hit-testing, keys and
    ''' scrolling all work from VisibleRows, the flattened list of rows under expanded parents, so a
    ''' row is known by its index in that list, with iTopRow as the first one drawn. Changes go
    ''' through LayoutChanged, which recomputes the scroll bars and repaints unless a BeginUpdate,
    ''' BeginInit or BeginUnboundLoad is still open, so each of them must be paired with its End
    ''' before drawing resumes. Focus changes pass through FocusNode, which can reset the selection,
    ''' expands the node's parents, scrolls it into view and raises FocusedNodeChanged.
    ''' </summary>
    Public Class TreeList
        Inherits Control
        Implements System.ComponentModel.ISupportInitialize

        Private Const INDENT As Integer = 18
        Private Const TEXT_FLAGS As TextFormatFlags = TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis Or TextFormatFlags.NoPrefix Or TextFormatFlags.SingleLine

        Private ReadOnly oColumns As TreeListColumnCollection
        Private ReadOnly oNodes As TreeListNodes
        Private ReadOnly oSelection As TreeListMultiSelection
        Private WithEvents oVScroll As New VScrollBar With {.Dock = DockStyle.Right, .Visible = False}
        Private WithEvents oHScroll As New HScrollBar With {.Dock = DockStyle.Bottom, .Visible = False}
        Private oFocused As TreeListNode = Nothing
        Private oDataSource As Object = Nothing
        Private oSelectImageList As ImageList = Nothing
        Private iNextId As Integer = 0
        Private iLockCount As Integer = 0
        Private iTopRow As Integer = 0
        Private iLeftPixel As Integer = 0

        Public Event FocusedNodeChanged(ByVal sender As Object, ByVal e As FocusedNodeChangedEventArgs)
        Public Event CustomDrawNodeCell(ByVal sender As Object, ByVal e As CustomDrawNodeCellEventArgs)
        Public Event SelectionChanged(ByVal sender As Object, ByVal e As EventArgs)

        Public Sub New()
            oColumns = New TreeListColumnCollection(Me)
            oNodes = New TreeListNodes(Me)
            oSelection = New TreeListMultiSelection(Me)
            OptionsBehavior.oTree = Me
            OptionsView.oTree = Me
            OptionsSelection.oTree = Me
            SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.Selectable, True)
            BackColor = SystemColors.Window
            Controls.Add(oVScroll)
            Controls.Add(oHScroll)
        End Sub

#Region " Properties "

        Public ReadOnly Property Columns As TreeListColumnCollection
            Get
                Return oColumns
            End Get
        End Property

        ''' <summary>The root nodes.</summary>
        Public ReadOnly Property Nodes As TreeListNodes
            Get
                Return oNodes
            End Get
        End Property

        Public ReadOnly Property Selection As TreeListMultiSelection
            Get
                Return oSelection
            End Get
        End Property

        Public ReadOnly Property OptionsBehavior As New TreeListOptionsBehavior
        Public ReadOnly Property OptionsView As New TreeListOptionsView
        Public ReadOnly Property OptionsSelection As New TreeListOptionsSelection
        Public ReadOnly Property OptionsMenu As New TreeListOptionsMenu
        Public ReadOnly Property Appearance As New TreeListAppearanceCollection
        Public ReadOnly Property RepositoryItems As New List(Of RepositoryItem)
        Public Property TreeLineStyle As LineStyle = LineStyle.None
        ''' <summary>BestFitColumns measures only the rows that are shown (not those under collapsed nodes).</summary>
        Public Property BestFitVisibleOnly As Boolean
        ''' <summary>The field name of the column that FindNodeByKeyID searches.</summary>
        Public Property KeyFieldName As String = ""

        ''' <summary>The images that the nodes' ImageIndex and SelectImageIndex point into.</summary>
        Public Property SelectImageList As ImageList
            Get
                Return oSelectImageList
            End Get
            Set(ByVal value As ImageList)
                oSelectImageList = value
                LayoutChanged()
            End Set
        End Property

        ''' <summary>Setting a node focuses it, makes it the only one selected and raises FocusedNodeChanged.</summary>
        Public Property FocusedNode As TreeListNode
            Get
                Return oFocused
            End Get
            Set(ByVal value As TreeListNode)
                FocusNode(value, True)
            End Set
        End Property

        ''' <summary>
        ''' A DataTable: its columns become the tree's columns and each of its rows a root node.
        ''' </summary>
        Public Property DataSource As Object
            Get
                Return oDataSource
            End Get
            Set(ByVal value As Object)
                ' Unlike DevExpress, which can link the rows into a hierarchy through its key and
                ' parent field settings, this stub appends every row at the root and replaces all
                ' columns on each assignment.
                oDataSource = value
                ClearNodes()
                Dim oTable As DataTable = TryCast(value, DataTable)
                If oTable Is Nothing Then Return
                BeginUnboundLoad()
                oColumns.Clear()
                For Each oDataColumn As DataColumn In oTable.Columns
                    Dim oColumn As TreeListColumn = oColumns.Add()
                    oColumn.FieldName = oDataColumn.ColumnName
                    oColumn.Caption = oDataColumn.ColumnName
                    oColumn.VisibleIndex = oColumns.Count - 1
                Next
                For Each oRow As DataRow In oTable.Rows
                    AppendNode(oRow.ItemArray, -1)
                Next
                EndUnboundLoad()
            End Set
        End Property

#End Region

#Region " Nodes "

        Public Sub SetFocusedNode(ByVal oNode As TreeListNode)
            FocusNode(oNode, True)
        End Sub

        ''' <summary>
        ''' Adds a node holding one value per column, in the order of Columns, under the node with
        ''' that Id (-1: at the root). The first node of an empty tree takes the focus.
        ''' </summary>
        Public Function AppendNode(ByVal aNodeData As Object(), ByVal iParentNodeId As Integer) As TreeListNode
            Dim oParent As TreeListNode = If(iParentNodeId < 0, Nothing, FindNodeByID(iParentNodeId))
            Dim aValues(Math.Max(oColumns.Count, aNodeData.Length) - 1) As Object
            Array.Copy(aNodeData, aValues, aNodeData.Length)
            Dim oNode As New TreeListNode(Me, iNextId, oParent, aValues)
            iNextId += 1
            If oParent Is Nothing Then oNodes.oList.Add(oNode) Else oParent.Nodes.oList.Add(oNode)
            LayoutChanged()
            If oFocused Is Nothing Then FocusNode(oNode, True)
            Return oNode
        End Function

        Public Sub ClearNodes()
            For Each oNode As TreeListNode In AllNodes(oNodes).ToList()
                oNode.oTree = Nothing
            Next
            oNodes.oList.Clear()
            iNextId = 0
            iTopRow = 0
            LayoutChanged()
            oSelection.Clear()
            FocusNode(Nothing, False)
        End Sub

        ''' <summary>
        ''' Removes a node and the nodes under it. When the focus was among them it moves to the row
        ''' after them, or else to the row before.
        ''' </summary>
        Friend Sub RemoveNode(ByVal oNode As TreeListNode)
            If oNode Is Nothing OrElse oNode.oTree IsNot Me Then Return
            Dim oRemoved As New List(Of TreeListNode) From {oNode}
            oRemoved.AddRange(AllNodes(oNode.Nodes))
            Dim oNext As TreeListNode = oFocused
            If oRemoved.Contains(oFocused) Then
                Dim oRows As List(Of TreeListNode) = VisibleRows()
                Dim i As Integer = oRows.IndexOf(oNode)
                oNext = oRows.Skip(i + 1).FirstOrDefault(Function(n) Not oRemoved.Contains(n))
                If oNext Is Nothing AndAlso i > 0 Then oNext = oRows(i - 1)
            End If
            If oNode.ParentNode Is Nothing Then oNodes.oList.Remove(oNode) Else oNode.ParentNode.Nodes.oList.Remove(oNode)
            For Each oGone As TreeListNode In oRemoved
                oGone.oTree = Nothing
                oSelection.Remove(oGone)
            Next
            LayoutChanged()
            If oNext IsNot oFocused Then FocusNode(oNext, True)
        End Sub

        Public Function FindNodeByKeyID(ByVal oKeyID As Object) As TreeListNode
            Dim oKeyColumn As TreeListColumn = oColumns(KeyFieldName)
            If oKeyColumn Is Nothing Then Return Nothing
            Return AllNodes(oNodes).FirstOrDefault(Function(n) Equals(n.GetValue(oKeyColumn), oKeyID))
        End Function

        Private Function FindNodeByID(ByVal iId As Integer) As TreeListNode
            Return AllNodes(oNodes).FirstOrDefault(Function(n) n.Id = iId)
        End Function

        Public Sub BeginUnboundLoad()
            BeginUpdate()
        End Sub

        Public Sub EndUnboundLoad()
            EndUpdate()
        End Sub

        Public Sub ExpandAll()
            For Each oNode As TreeListNode In AllNodes(oNodes)
                oNode.bExpanded = True
            Next
            LayoutChanged()
        End Sub

        ''' <summary>Sets each shown column's width to fit its caption and its cells.</summary>
        Public Sub BestFitColumns()
            Dim oFitNodes As List(Of TreeListNode) = If(BestFitVisibleOnly, VisibleRows(), AllNodes(oNodes).ToList())
            Dim oCols As List(Of TreeListColumn) = VisibleColumns()
            BeginUpdate()
            For i As Integer = 0 To oCols.Count - 1
                Dim iWidth As Integer = TextRenderer.MeasureText(oCols(i).Caption, Font).Width + 10
                For Each oNode As TreeListNode In oFitNodes
                    Dim iCell As Integer = CellContentWidth(oNode, oCols(i)) + 8
                    If i = 0 Then iCell += NodeIndent(oNode) + ImageSlot(oNode)
                    iWidth = Math.Max(iWidth, iCell)
                Next
                oCols(i).Width = iWidth
            Next
            EndUpdate()
        End Sub

        Public Function CalcHitInfo(ByVal pt As Point) As TreeListHitInfo
            Dim oRows As List(Of TreeListNode) = VisibleRows()
            Dim iRow As Integer = iTopRow + (pt.Y - HeaderHeight) \ RowHeight
            ' A point in the column header or the row indicator gives HitInfoType.None in this
            ' stub, whereas DevExpress reports them as Column and RowIndicator hits, so header
            ' clicks do nothing here.
            If pt.Y < HeaderHeight OrElse pt.Y >= HeaderHeight + DataHeight OrElse pt.X >= DataWidth OrElse iRow >= oRows.Count Then
                Return New TreeListHitInfo(Nothing, Nothing, HitInfoType.None)
            End If
            Dim oNode As TreeListNode = oRows(iRow)
            Dim oCols As List(Of TreeListColumn) = VisibleColumns()
            Dim aWidths As Integer() = ColumnWidths(oCols)
            Dim x As Integer = IndicatorWidth - iLeftPixel
            If pt.X >= IndicatorWidth Then
                For i As Integer = 0 To oCols.Count - 1
                    If pt.X < x + aWidths(i) Then
                        Dim eType As HitInfoType = HitInfoType.Cell
                        If i = 0 Then
                            Dim iIndent As Integer = NodeIndent(oNode)
                            If pt.X - x < iIndent - INDENT Then
                                eType = HitInfoType.None
                            ElseIf pt.X - x < iIndent Then
                                eType = If(HasButton(oNode), HitInfoType.Button, HitInfoType.None)
                            ElseIf pt.X - x < iIndent + ImageSlot(oNode) Then
                                eType = HitInfoType.SelectImage
                            End If
                        End If
                        Return New TreeListHitInfo(oNode, oCols(i), eType)
                    End If
                    x += aWidths(i)
                Next
            End If
            Return New TreeListHitInfo(oNode, Nothing, HitInfoType.None)
        End Function

        Private Sub FocusNode(ByVal oNode As TreeListNode, ByVal bSelect As Boolean)
            If bSelect AndAlso oNode IsNot Nothing Then oSelection.SetOnly(oNode)
            If oNode Is oFocused Then Return
            Dim oOld As TreeListNode = oFocused
            oFocused = oNode
            If oNode IsNot Nothing Then MakeVisible(oNode)
            Invalidate()
            RaiseEvent FocusedNodeChanged(Me, New FocusedNodeChangedEventArgs(oOld, oNode))
        End Sub

        ''' <summary>Expands the node's parents and scrolls its row into view.</summary>
        Private Sub MakeVisible(ByVal oNode As TreeListNode)
            Dim oParent As TreeListNode = oNode.ParentNode
            While oParent IsNot Nothing
                oParent.bExpanded = True
                oParent = oParent.ParentNode
            End While
            Dim i As Integer = VisibleRows().IndexOf(oNode)
            If i < iTopRow Then
                iTopRow = i
            ElseIf i >= iTopRow + RowsInView Then
                iTopRow = i - RowsInView + 1
            End If
            LayoutChanged()
        End Sub

        Friend Sub OnSelectionChanged()
            Invalidate()
            RaiseEvent SelectionChanged(Me, EventArgs.Empty)
        End Sub

        Private Iterator Function AllNodes(ByVal oList As TreeListNodes) As IEnumerable(Of TreeListNode)
            For Each oNode As TreeListNode In oList.oList
                Yield oNode
                For Each oChild As TreeListNode In AllNodes(oNode.Nodes)
                    Yield oChild
                Next
            Next
        End Function

        ''' <summary>The rows shown, top to bottom: every node whose parents are all expanded.</summary>
        Private Function VisibleRows() As List(Of TreeListNode)
            Dim oRows As New List(Of TreeListNode)
            AddRows(oNodes, oRows)
            Return oRows
        End Function

        Private Shared Sub AddRows(ByVal oList As TreeListNodes, ByVal oRows As List(Of TreeListNode))
            For Each oNode As TreeListNode In oList.oList
                oRows.Add(oNode)
                If oNode.bExpanded Then AddRows(oNode.Nodes, oRows)
            Next
        End Sub

#End Region

#Region " Layout "

        Friend Sub BeginUpdate()
            iLockCount += 1
        End Sub

        Friend Sub EndUpdate()
            iLockCount = Math.Max(0, iLockCount - 1)
            LayoutChanged()
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
            BeginUpdate()
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
            EndUpdate()
        End Sub

        Friend Sub LayoutChanged()
            If iLockCount > 0 OrElse IsDisposed Then Return
            UpdateScrollBars()
            Invalidate()
        End Sub

        Private ReadOnly Property RowHeight As Integer
            Get
                Return Math.Max(Font.Height, 16) + 4
            End Get
        End Property

        Private ReadOnly Property HeaderHeight As Integer
            Get
                Return If(OptionsView.ShowColumns, RowHeight + 2, 0)
            End Get
        End Property

        Private ReadOnly Property IndicatorWidth As Integer
            Get
                Return If(OptionsView.ShowIndicator, 12, 0)
            End Get
        End Property

        Private ReadOnly Property DataWidth As Integer
            Get
                Return ClientSize.Width - If(oVScroll.Visible, oVScroll.Width, 0)
            End Get
        End Property

        Private ReadOnly Property DataHeight As Integer
            Get
                Return ClientSize.Height - HeaderHeight - If(oHScroll.Visible, oHScroll.Height, 0)
            End Get
        End Property

        Private ReadOnly Property RowsInView As Integer
            Get
                Return Math.Max(1, DataHeight \ RowHeight)
            End Get
        End Property

        Private Function VisibleColumns() As List(Of TreeListColumn)
            Dim oList As New List(Of TreeListColumn)
            For Each oColumn As TreeListColumn In oColumns
                If oColumn.VisibleIndex >= 0 Then oList.Add(oColumn)
            Next
            Return oList.OrderBy(Function(c) c.VisibleIndex).ToList()
        End Function

        ''' <summary>The drawn widths: the columns' own, or with AutoWidth stretched to fill the tree.</summary>
        Private Function ColumnWidths(ByVal oCols As List(Of TreeListColumn)) As Integer()
            Dim aWidths(oCols.Count - 1) As Integer
            Dim iTotal As Integer = oCols.Sum(Function(c) c.Width)
            Dim iAvailable As Integer = Math.Max(oCols.Count, DataWidth - IndicatorWidth)
            Dim iUsed As Integer = 0
            For i As Integer = 0 To oCols.Count - 1
                aWidths(i) = oCols(i).Width
                If OptionsView.AutoWidth Then
                    aWidths(i) = If(i = oCols.Count - 1, iAvailable - iUsed, CInt(CLng(oCols(i).Width) * iAvailable \ iTotal))
                End If
                iUsed += aWidths(i)
            Next
            Return aWidths
        End Function

        ''' <summary>Where the node's image starts in the first shown column; the button sits just before it.</summary>
        Private Function NodeIndent(ByVal oNode As TreeListNode) As Integer
            Return INDENT * (oNode.Level + If(OptionsView.ShowRoot, 1, 0))
        End Function

        Private Function HasButton(ByVal oNode As TreeListNode) As Boolean
            Return OptionsView.ShowButtons AndAlso oNode.Nodes.Count > 0 AndAlso NodeIndent(oNode) >= INDENT
        End Function

        Private Function ImageSlot(ByVal oNode As TreeListNode) As Integer
            If oSelectImageList Is Nothing OrElse (oNode.ImageIndex < 0 AndAlso oNode.SelectImageIndex < 0) Then Return 0
            Return oSelectImageList.ImageSize.Width + 2
        End Function

        Private Function NodeImageIndex(ByVal oNode As TreeListNode) As Integer
            Dim i As Integer = If(oNode Is oFocused, oNode.SelectImageIndex, oNode.ImageIndex)
            If oSelectImageList Is Nothing OrElse i >= oSelectImageList.Images.Count Then Return -1
            Return i
        End Function

        Private Shared Function IsPictureColumn(ByVal oColumn As TreeListColumn) As Boolean
            Return TypeOf oColumn.ColumnEdit Is RepositoryItemPictureEdit
        End Function

        Private Function CellContentWidth(ByVal oNode As TreeListNode, ByVal oColumn As TreeListColumn) As Integer
            If IsPictureColumn(oColumn) Then
                Dim oPicture As Image = TryCast(oNode.GetValue(oColumn), Image)
                Return If(oPicture Is Nothing, 0, PictureSize(oPicture).Width)
            End If
            Return TextRenderer.MeasureText(oColumn.Format.GetDisplayText(oNode.GetValue(oColumn)), Font).Width
        End Function

        Private Function PictureSize(ByVal oPicture As Image) As Size
            Dim iHeight As Integer = Math.Min(oPicture.Height, RowHeight - 2)
            Return New Size(Math.Max(1, oPicture.Width * iHeight \ Math.Max(1, oPicture.Height)), iHeight)
        End Function

        Private Sub UpdateScrollBars()
            Dim iRows As Integer = VisibleRows().Count
            Dim iTotalWidth As Integer = IndicatorWidth + VisibleColumns().Sum(Function(c) c.Width)
            oHScroll.Visible = Not OptionsView.AutoWidth AndAlso iTotalWidth > ClientSize.Width
            oVScroll.Visible = iRows > RowsInView
            oHScroll.Visible = Not OptionsView.AutoWidth AndAlso iTotalWidth > DataWidth
            iTopRow = Math.Max(0, Math.Min(iTopRow, iRows - RowsInView))
            iLeftPixel = If(oHScroll.Visible, Math.Max(0, Math.Min(iLeftPixel, iTotalWidth - DataWidth)), 0)
            If oVScroll.Visible Then
                oVScroll.Maximum = iRows - 1
                oVScroll.LargeChange = RowsInView
                oVScroll.Value = iTopRow
            End If
            If oHScroll.Visible Then
                oHScroll.Maximum = iTotalWidth - 1
                oHScroll.LargeChange = Math.Max(1, DataWidth)
                oHScroll.SmallChange = 20
                oHScroll.Value = iLeftPixel
            End If
        End Sub

        Private Sub oVScroll_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles oVScroll.ValueChanged
            iTopRow = oVScroll.Value
            Invalidate()
        End Sub

        Private Sub oHScroll_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles oHScroll.ValueChanged
            iLeftPixel = oHScroll.Value
            Invalidate()
        End Sub

        Protected Overrides Sub OnResize(ByVal e As EventArgs)
            MyBase.OnResize(e)
            LayoutChanged()
        End Sub

        Protected Overrides Sub OnFontChanged(ByVal e As EventArgs)
            MyBase.OnFontChanged(e)
            LayoutChanged()
        End Sub

#End Region

#Region " Painting "

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim g As Graphics = e.Graphics
            g.Clear(BackColor)
            Dim oRows As List(Of TreeListNode) = VisibleRows()
            Dim oCols As List(Of TreeListColumn) = VisibleColumns()
            Dim aWidths As Integer() = ColumnWidths(oCols)
            Dim oHeaderColor As Color = If(Appearance.HeaderPanel.BackColor.IsEmpty, SystemColors.Control, Appearance.HeaderPanel.BackColor)

            g.SetClip(New Rectangle(IndicatorWidth, HeaderHeight, DataWidth - IndicatorWidth, DataHeight))
            For iRow As Integer = iTopRow To Math.Min(oRows.Count - 1, iTopRow + RowsInView)
                PaintRow(g, oRows(iRow), iRow, HeaderHeight + (iRow - iTopRow) * RowHeight, oCols, aWidths)
            Next
            g.ResetClip()

            Using oHeaderBrush As New SolidBrush(oHeaderColor)
                If IndicatorWidth > 0 Then
                    g.FillRectangle(oHeaderBrush, 0, HeaderHeight, IndicatorWidth, DataHeight)
                    Dim iFocusedRow As Integer = oRows.IndexOf(oFocused) - iTopRow
                    If oFocused IsNot Nothing AndAlso iFocusedRow >= 0 AndAlso iFocusedRow < RowsInView Then
                        Dim y As Integer = HeaderHeight + iFocusedRow * RowHeight + RowHeight \ 2
                        g.FillPolygon(SystemBrushes.ControlText, {New Point(3, y - 4), New Point(3, y + 4), New Point(7, y)})
                    End If
                End If
                If HeaderHeight > 0 Then
                    g.FillRectangle(oHeaderBrush, 0, 0, DataWidth, HeaderHeight)
                    g.SetClip(New Rectangle(IndicatorWidth, 0, DataWidth - IndicatorWidth, HeaderHeight))
                    Dim x As Integer = IndicatorWidth - iLeftPixel
                    For i As Integer = 0 To oCols.Count - 1
                        Dim rCell As New Rectangle(x, 0, aWidths(i), HeaderHeight)
                        g.DrawRectangle(SystemPens.ControlDark, rCell.X, rCell.Y, rCell.Width - 1, rCell.Height - 1)
                        TextRenderer.DrawText(g, oCols(i).Caption, Font, Rectangle.Inflate(rCell, -3, 0), ForeColor, TEXT_FLAGS)
                        x += aWidths(i)
                    Next
                    g.ResetClip()
                End If
            End Using
            ControlPaint.DrawBorder(g, ClientRectangle, SystemColors.ControlDark, ButtonBorderStyle.Solid)
        End Sub

        Private Sub PaintRow(ByVal g As Graphics, ByVal oNode As TreeListNode, ByVal iRow As Integer, ByVal y As Integer,
                             ByVal oCols As List(Of TreeListColumn), ByVal aWidths As Integer())
            Dim oRowAppearance As AppearanceObject = Nothing
            If iRow Mod 2 = 0 AndAlso OptionsView.EnableAppearanceEvenRow Then oRowAppearance = Appearance.EvenRow
            If iRow Mod 2 = 1 AndAlso OptionsView.EnableAppearanceOddRow Then oRowAppearance = Appearance.OddRow
            Dim oBack As Color = BackColor
            Dim oFore As Color = ForeColor
            If oRowAppearance IsNot Nothing AndAlso Not oRowAppearance.BackColor.IsEmpty Then oBack = oRowAppearance.BackColor
            If oRowAppearance IsNot Nothing AndAlso Not oRowAppearance.ForeColor.IsEmpty Then oFore = oRowAppearance.ForeColor
            If OptionsSelection.EnableAppearanceFocusedRow AndAlso oSelection.Contains(oNode) Then
                oBack = SystemColors.Highlight
                oFore = SystemColors.HighlightText
            End If

            Dim x As Integer = IndicatorWidth - iLeftPixel
            For i As Integer = 0 To oCols.Count - 1
                Dim rCell As New Rectangle(x, y, aWidths(i), RowHeight)
                Dim oAppearance As New AppearanceObject With {.BackColor = oBack, .ForeColor = oFore, .Font = Font}
                RaiseEvent CustomDrawNodeCell(Me, New CustomDrawNodeCellEventArgs(oNode, oCols(i), oAppearance))
                Using oBrush As New SolidBrush(oAppearance.BackColor)
                    g.FillRectangle(oBrush, rCell)
                End Using
                Dim iContent As Integer = x
                If i = 0 Then
                    Dim iIndent As Integer = NodeIndent(oNode)
                    If HasButton(oNode) Then PaintButton(g, x + iIndent - INDENT, y, oNode.bExpanded)
                    Dim iImage As Integer = NodeImageIndex(oNode)
                    If iImage >= 0 Then oSelectImageList.Draw(g, x + iIndent, y + (RowHeight - oSelectImageList.ImageSize.Height) \ 2, iImage)
                    iContent = x + iIndent + ImageSlot(oNode)
                End If
                Dim rContent As New Rectangle(iContent + 2, y, Math.Max(0, rCell.Right - iContent - 4), RowHeight)
                If IsPictureColumn(oCols(i)) Then
                    Dim oPicture As Image = TryCast(oNode.GetValue(oCols(i)), Image)
                    If oPicture IsNot Nothing Then
                        Dim oSize As Size = PictureSize(oPicture)
                        g.DrawImage(oPicture, New Rectangle(rContent.X, y + (RowHeight - oSize.Height) \ 2, oSize.Width, oSize.Height))
                    End If
                Else
                    TextRenderer.DrawText(g, oCols(i).Format.GetDisplayText(oNode.GetValue(oCols(i))), If(oAppearance.Font, Font),
                                          rContent, oAppearance.ForeColor, TEXT_FLAGS)
                End If
                If OptionsView.ShowVertLines Then g.DrawLine(SystemPens.ControlLight, rCell.Right - 1, y, rCell.Right - 1, y + RowHeight - 1)
                x += aWidths(i)
            Next
            If OptionsView.ShowHorzLines Then g.DrawLine(SystemPens.ControlLight, IndicatorWidth, y + RowHeight - 1, x, y + RowHeight - 1)
            If oNode Is oFocused AndAlso OptionsView.ShowFocusedFrame Then
                ControlPaint.DrawFocusRectangle(g, New Rectangle(IndicatorWidth - iLeftPixel, y, x - IndicatorWidth + iLeftPixel, RowHeight))
            End If
        End Sub

        Private Sub PaintButton(ByVal g As Graphics, ByVal x As Integer, ByVal y As Integer, ByVal bExpanded As Boolean)
            Dim r As New Rectangle(x + (INDENT - 9) \ 2, y + (RowHeight - 9) \ 2, 8, 8)
            g.FillRectangle(SystemBrushes.Window, r)
            g.DrawRectangle(SystemPens.ControlDark, r)
            g.DrawLine(SystemPens.ControlText, r.X + 2, r.Y + 4, r.Right - 2, r.Y + 4)
            If Not bExpanded Then g.DrawLine(SystemPens.ControlText, r.X + 4, r.Y + 2, r.X + 4, r.Bottom - 2)
        End Sub

#End Region

#Region " Mouse and keyboard "

        ''' <summary>
        ''' The form's MouseDown handlers run first; then a left click does what they left undone: a
        ''' click on the button expands or collapses the node, a click on the image or a cell focuses
        ''' and selects it (with MultiSelect, Ctrl adds or removes it and Shift selects the range from
        ''' the focused row).
        ''' </summary>
        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            If Not Focused Then Focus()
            Dim oHit As TreeListHitInfo = CalcHitInfo(e.Location)
            Dim oNode As TreeListNode = oHit.Node
            Dim oFocusedBefore As TreeListNode = oFocused
            Dim bWasExpanded As Boolean = oNode IsNot Nothing AndAlso oNode.bExpanded
            Dim bWasSelected As Boolean = oNode IsNot Nothing AndAlso oSelection.Contains(oNode)
            MyBase.OnMouseDown(e)
            If e.Button <> MouseButtons.Left OrElse oNode Is Nothing OrElse oNode.oTree IsNot Me Then Return
            Select Case oHit.HitInfoType
                Case HitInfoType.Button
                    If oNode.bExpanded = bWasExpanded Then oNode.Expanded = Not bWasExpanded
                ' A cell click here only focuses and selects; unlike DevExpress, no in-place
                ' editor is opened from the column's ColumnEdit.
                Case HitInfoType.Cell, HitInfoType.SelectImage
                    If OptionsSelection.MultiSelect AndAlso (ModifierKeys And Keys.Control) = Keys.Control Then
                        FocusNode(oNode, False)
                        If bWasSelected Then oSelection.Remove(oNode) Else oSelection.Add(oNode)
                    ElseIf OptionsSelection.MultiSelect AndAlso (ModifierKeys And Keys.Shift) = Keys.Shift AndAlso oFocusedBefore IsNot Nothing Then
                        Dim oRows As List(Of TreeListNode) = VisibleRows()
                        Dim iFrom As Integer = oRows.IndexOf(oFocusedBefore)
                        Dim iTo As Integer = oRows.IndexOf(oNode)
                        FocusNode(oNode, False)
                        For i As Integer = Math.Max(0, Math.Min(iFrom, iTo)) To Math.Max(iFrom, iTo)
                            oSelection.Add(oRows(i))
                        Next
                    Else
                        FocusNode(oNode, True)
                    End If
            End Select
        End Sub

        Protected Overrides Sub OnDoubleClick(ByVal e As EventArgs)
            MyBase.OnDoubleClick(e)
            If IsDisposed OrElse Not OptionsBehavior.AllowExpandOnDblClick Then Return
            Dim oHit As TreeListHitInfo = CalcHitInfo(PointToClient(MousePosition))
            If oHit.HitInfoType = HitInfoType.Cell AndAlso oHit.Node.Nodes.Count > 0 Then oHit.Node.Expanded = Not oHit.Node.Expanded
        End Sub

        Protected Overrides Sub OnMouseWheel(ByVal e As MouseEventArgs)
            MyBase.OnMouseWheel(e)
            iTopRow = Math.Max(0, iTopRow - Math.Sign(e.Delta) * 3)
            LayoutChanged()
        End Sub

        Protected Overrides Function IsInputKey(ByVal keyData As Keys) As Boolean
            Select Case keyData And Keys.KeyCode
                Case Keys.Up, Keys.Down, Keys.Left, Keys.Right, Keys.Home, Keys.End
                    Return True
            End Select
            Return MyBase.IsInputKey(keyData)
        End Function

        ''' <summary>Up, Down, Home and End move the focus; Right expands, Left collapses or goes to the parent.</summary>
        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            Dim oRows As List(Of TreeListNode) = VisibleRows()
            If e.Handled OrElse oRows.Count = 0 Then Return
            Dim i As Integer = oRows.IndexOf(oFocused)
            ' PageUp and PageDown fall to Case Else and do nothing in this stub, while DevExpress
            ' moves the focus by a page.
            Select Case e.KeyCode
                Case Keys.Up
                    i = Math.Max(0, i - 1)
                Case Keys.Down
                    i = Math.Min(oRows.Count - 1, i + 1)
                Case Keys.Home
                    i = 0
                Case Keys.End
                    i = oRows.Count - 1
                Case Keys.Right
                    If oFocused Is Nothing OrElse oFocused.Nodes.Count = 0 Then Return
                    If Not oFocused.Expanded Then
                        oFocused.Expanded = True
                        Return
                    End If
                    i += 1
                Case Keys.Left
                    If oFocused Is Nothing Then Return
                    If oFocused.Expanded AndAlso oFocused.Nodes.Count > 0 Then
                        oFocused.Expanded = False
                        Return
                    End If
                    If oFocused.ParentNode Is Nothing Then Return
                    i = oRows.IndexOf(oFocused.ParentNode)
                Case Else
                    Return
            End Select
            e.Handled = True
            FocusNode(oRows(i), True)
        End Sub

#End Region

    End Class

End Namespace
