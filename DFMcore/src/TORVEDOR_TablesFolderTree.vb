''' <summary>
''' Keeps the folder hierarchy as rows of a local DataTable keyed by ChildFolderID. Each row names
''' its ParentFolderID and product, holds a decimal DisplayOrder, and keeps the folder's name,
''' status and two dates as text. Rows cross the class boundary as TORVEDOR_TablesFolderTreeRow
''' objects, copied field by field by GetDataRowFromClass and GetClassFromDataRow. Objects built
''' from table rows point back here, so their setters call UpdateRow and the change lands in this
''' table at the same row position. The subset queries return new, separate collections rather than
''' views on this table.
''' </summary>
Public Class TORVEDOR_TablesFolderTree
    ''' <summary>
    ''' Created by SetLocalDataTableSchema in the constructor unless it is already set.
    ''' </summary>
    Private dtFolderTree As DataTable = Nothing
    Private Functions As New TORVEDOR_Functions

    Public Sub New()
        Call SetLocalDataTableSchema()
    End Sub

    ''' <summary>
    ''' Columns are read and written by name elsewhere in this class, so a table assigned here must
    ''' carry all eight column names used by GetDataRowFromClass.
    ''' </summary>
    Friend Property DataTable() As DataTable
        Get
            Return Me.dtFolderTree
        End Get
        Set(ByVal value As DataTable)
            Me.dtFolderTree = value
        End Set
    End Property

    Public Sub Add(ByVal oRow As TORVEDOR_TablesFolderTreeRow)
        ' ChildFolderID alone is the key, so a folder can appear only once and thus has a single
        ' parent; the DataTable rejects a second row for the same folder.
        Me.dtFolderTree.Rows.Add(Me.GetDataRowFromClass(oRow))
    End Sub

    Public Sub ClearAll()
        Me.dtFolderTree.Clear()
    End Sub

    ''' <summary>
    ''' Only folder rows are removed. Nothing here touches the folder contents kept in
    ''' TORVEDOR_TablesFolderContents.
    ''' </summary>
    Public Sub ClearProductFolders(ByVal sProductID As String)
        Dim oRows() As DataRow = Nothing
        Dim dr As DataRow

        oRows = Me.dtFolderTree.Select("[ProductID] = '" & sProductID & "'")
        For Each dr In oRows
            Me.dtFolderTree.Rows.Remove(dr)
        Next dr
        oRows = Nothing
    End Sub

    ''' <summary>
    ''' True only when the ID has a row as a child folder; a folder that occurs only as a
    ''' ParentFolderID, without a row of its own, gives False.
    ''' </summary>
    Default Public ReadOnly Property Contains(ByVal sFolderID As String) As Boolean
        Get
            Dim oRows() As DataRow = Nothing
            oRows = Me.dtFolderTree.Select("[ChildFolderID] = '" & sFolderID & "'")

            If oRows.Length = 0 Then
                Contains = False
            Else
                Contains = True
            End If

            oRows = Nothing
        End Get
    End Property

    Public ReadOnly Property Count() As Integer
        Get
            Count = Me.dtFolderTree.Rows.Count
        End Get
    End Property

    ''' <summary>
    ''' A missing folder yields a new, unlinked row with empty fields rather than Nothing.
    ''' </summary>
    Public ReadOnly Property Item(ByVal sFolderID As String) As TORVEDOR_TablesFolderTreeRow
        Get
            Dim oRow As DataRow = Nothing
            oRow = Me.ItemAsDataRow(sFolderID)

            If IsNothing(oRow) Then
                Item = New TORVEDOR_TablesFolderTreeRow
            Else
                Item = Me.GetClassFromDataRow(oRow)
            End If

            oRow = Nothing
        End Get
    End Property

    Friend ReadOnly Property ItemAsDataRow(ByVal sChildFolderID As String) As DataRow
        Get
            Dim oRows() As DataRow = Nothing
            oRows = Me.dtFolderTree.Select("[ChildFolderID] = '" & sChildFolderID & "'")

            If oRows.Length = 0 Then
                ItemAsDataRow = Nothing
            Else
                ItemAsDataRow = oRows(0)
            End If

            oRows = Nothing
        End Get
    End Property


    ''' <summary>
    ''' Only this folder's row goes; rows whose ParentFolderID names it stay in the table.
    ''' </summary>
    Public Sub Remove(ByVal sChildFolderID As String)
        Dim oDataRow As DataRow = Me.ItemAsDataRow(sChildFolderID)
        If Not oDataRow Is Nothing Then Me.dtFolderTree.Rows.Remove(oDataRow)
    End Sub

    ''' <summary>
    ''' One-based: Row(1) is table row 0.
    ''' </summary>
    Public ReadOnly Property Row(iIndex As Integer) As TORVEDOR_TablesFolderTreeRow
        Get
            Row = Me.GetClassFromDataRow(Me.dtFolderTree.Rows(iIndex - 1))
        End Get
    End Property

    ''' <summary>
    ''' The row is located by its unchanged ChildFolderID, removed, and the rebuilt copy inserted at
    ''' the old index so that positions used by Row stay stable; an unknown ID changes nothing.
    ''' </summary>
    Friend Sub UpdateRow(ByVal oRow As TORVEDOR_TablesFolderTreeRow)
        Dim iRow As Integer
        Dim oDataRow As DataRow = Me.ItemAsDataRow(oRow.ChildFolderID)

        If Not oDataRow Is Nothing Then
            iRow = Me.dtFolderTree.Rows.IndexOf(oDataRow)
            Me.dtFolderTree.Rows.Remove(oDataRow)
            Me.dtFolderTree.Rows.InsertAt(Me.GetDataRowFromClass(oRow), iRow)
        End If
    End Sub

    '**************************************************
    '* Housekeeping
    '**************************************************

    Private Function GetChildFoldersAsRowArray(ByVal sParentFolderID As String) As DataRow()
        Dim oRows() As DataRow = Nothing
        ' DisplayOrder is a Decimal column, so this sort is numeric: orders 2, 10 and 1 come back
        ' as 1, 2, 10. Only direct children match, so grandchildren need another call with each
        ' child's ID.
        oRows = Me.dtFolderTree.Select("[ParentFolderID] = '" & sParentFolderID & "'", "[DisplayOrder]")
        GetChildFoldersAsRowArray = oRows
        oRows = Nothing
    End Function

    Public Function GetChildFolders(ByVal sParentFolderID As String) As TORVEDOR_TablesFolderTree
        Dim oNewCollection As New TORVEDOR_TablesFolderTree
        Dim oRows() As DataRow = Nothing
        oRows = Me.GetChildFoldersAsRowArray(sParentFolderID)

        Dim dr As DataRow
        For Each dr In oRows
            oNewCollection.Add(Me.GetClassFromDataRow(dr))
        Next dr

        GetChildFolders = oNewCollection
    End Function

    Private Function GetProductFolderTreeAsRowArray(ByVal sProductID As String) As DataRow()
        Dim oRows() As DataRow = Nothing
        ' Gives every folder of the product in one flat list, sorted by DisplayOrder across all
        ' levels and not grouped under their parents.
        oRows = Me.dtFolderTree.Select("[ProductID] = '" & sProductID & "'", "[DisplayOrder]")
        GetProductFolderTreeAsRowArray = oRows
        oRows = Nothing
    End Function

    ''' <summary>
    ''' sProjectID is matched against the ProductID column.
    ''' </summary>
    Public Function GetProductFolderTree(ByVal sProjectID As String) As TORVEDOR_TablesFolderTree
        Dim oNewCollection As New TORVEDOR_TablesFolderTree
        Dim oRows() As DataRow = Nothing
        oRows = Me.GetProductFolderTreeAsRowArray(sProjectID)

        Dim dr As DataRow
        For Each dr In oRows
            oNewCollection.Add(Me.GetClassFromDataRow(dr))
        Next dr

        GetProductFolderTree = oNewCollection
    End Function

    ''' <summary>
    ''' ParentCollection is set last so that the setters run while the object is unlinked: the key
    ''' can be written, and no UpdateRow fires per field. The DisplayOrder read here is assigned to
    ''' the row's Integer property, so a fractional stored value comes back as a whole number.
    ''' </summary>
    Friend Function GetClassFromDataRow(ByVal oDataRow As DataRow) As TORVEDOR_TablesFolderTreeRow
        Dim oNewRow As New TORVEDOR_TablesFolderTreeRow

        oNewRow.ChildFolderDisplayName = Me.Functions.Database.GetStringFieldFromRow(oDataRow, "ChildFolderDisplayName")
        oNewRow.ChildFolderID = Me.Functions.Database.GetStringFieldFromRow(oDataRow, "ChildFolderID")
        oNewRow.ChildFolderStatus = Me.Functions.Database.GetStringFieldFromRow(oDataRow, "ChildFolderStatus")
        oNewRow.ChildFolderReleaseDate = Me.Functions.Database.GetStringFieldFromRow(oDataRow, "ChildFolderReleaseDate")
        oNewRow.ChildFolderExpireDate = Me.Functions.Database.GetStringFieldFromRow(oDataRow, "ChildFolderExpireDate")
        oNewRow.DisplayOrder = Me.Functions.Database.GetDecimalFieldFromRow(oDataRow, "DisplayOrder")
        oNewRow.ParentFolderID = Me.Functions.Database.GetStringFieldFromRow(oDataRow, "ParentFolderID")
        oNewRow.ProductID = Me.Functions.Database.GetStringFieldFromRow(oDataRow, "ProductID")
        oNewRow.ParentCollection = Me

        GetClassFromDataRow = oNewRow
        oNewRow = Nothing
    End Function

    Friend Function GetDataRowFromClass(ByVal oRow As TORVEDOR_TablesFolderTreeRow) As DataRow
        Dim dr As DataRow = Me.dtFolderTree.NewRow

        dr.Item("ChildFolderDisplayName") = oRow.ChildFolderDisplayName
        dr.Item("ChildFolderID") = oRow.ChildFolderID
        dr.Item("ChildFolderStatus") = oRow.ChildFolderStatus
        dr.Item("ChildFolderReleaseDate") = oRow.ChildFolderReleaseDate
        dr.Item("ChildFolderExpireDate") = oRow.ChildFolderExpireDate
        dr.Item("DisplayOrder") = oRow.DisplayOrder
        dr.Item("ParentFolderID") = oRow.ParentFolderID
        dr.Item("ProductID") = oRow.ProductID

        GetDataRowFromClass = dr
        dr = Nothing
    End Function

    ''' <summary>
    ''' The key array holds a single column, ChildFolderID.
    ''' </summary>
    Private Sub SetLocalDataTableSchema()
        If IsNothing(Me.dtFolderTree) Then
            Dim dc(0) As DataColumn
            Me.dtFolderTree = New DataTable("FolderTree")
            Me.dtFolderTree.Columns.Add(New DataColumn("ChildFolderID", Type.GetType("System.String")))
            Me.dtFolderTree.Columns.Add(New DataColumn("ChildFolderDisplayName", Type.GetType("System.String")))
            Me.dtFolderTree.Columns.Add(New DataColumn("ChildFolderStatus", Type.GetType("System.String")))
            Me.dtFolderTree.Columns.Add(New DataColumn("ChildFolderReleaseDate", Type.GetType("System.String")))
            Me.dtFolderTree.Columns.Add(New DataColumn("ChildFolderExpireDate", Type.GetType("System.String")))
            Me.dtFolderTree.Columns.Add(New DataColumn("DisplayOrder", Type.GetType("System.Decimal")))
            Me.dtFolderTree.Columns.Add(New DataColumn("ParentFolderID", Type.GetType("System.String")))
            Me.dtFolderTree.Columns.Add(New DataColumn("ProductID", Type.GetType("System.String")))

            dc(0) = dtFolderTree.Columns(0)
            Me.dtFolderTree.PrimaryKey = dc
        End If
    End Sub
End Class
