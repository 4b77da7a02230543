''' <summary>
''' Keeps folder membership as rows of a local DataTable keyed by the pair FolderID and ItemID, each
''' row also carrying a text DisplayOrder and a ProductID. Callers pass
''' TORVEDOR_TablesFolderContentsRow objects in and get fresh ones out, with GetDataRowFromClass and
''' GetClassFromDataRow copying the four fields between the two forms. Objects built from table rows
''' point back to this collection, so setting DisplayOrder or ProductID on them calls UpdateRow,
''' which swaps in a rebuilt table row at the same position. Objects passed to Add are copied and
''' stay unlinked, so later edits to them do not reach the table. Lookups and deletions go through
''' DataTable.Select filters built from the given IDs.
''' </summary>
Public Class TORVEDOR_TablesFolderContents
    ''' <summary>
    ''' Built by SetLocalDataTableSchema in the constructor, whose schema step runs only while this
    ''' field is still Nothing.
    ''' </summary>
    Private dtFolderContents As DataTable = Nothing
    Private Functions As New TORVEDOR_Functions

    Public Sub New()
        Call SetLocalDataTableSchema()
    End Sub

    ''' <summary>
    ''' Methods here address columns by name, so a table assigned through this property needs
    ''' FolderID, ItemID, DisplayOrder and ProductID columns.
    ''' </summary>
    Friend Property DataTable() As DataTable
        Get
            Return Me.dtFolderContents
        End Get
        Set(ByVal value As DataTable)
            Me.dtFolderContents = value
        End Set
    End Property

    Public Sub Add(ByVal oRow As TORVEDOR_TablesFolderContentsRow)
        ' The key is FolderID plus ItemID, so the DataTable rejects a pair that is already present
        ' with a constraint error.
        Me.dtFolderContents.Rows.Add(Me.GetDataRowFromClass(oRow))
    End Sub

    Public Sub ClearAll()
        Me.dtFolderContents.Clear()
    End Sub

    Public Sub ClearFolderContents(ByVal sFolderID As String)
        Dim oRows() As DataRow = Nothing
        Dim dr As DataRow

        ' Select returns a separate array, so removing its rows one by one inside the loop does
        ' not disturb the enumeration.
        oRows = Me.dtFolderContents.Select("[FolderID] = '" & sFolderID & "'")
        For Each dr In oRows
            Me.dtFolderContents.Rows.Remove(dr)
        Next dr
        oRows = Nothing
    End Sub

    Public Sub ClearProductFolderContents(ByVal sProductID As String)
        Dim oRows() As DataRow = Nothing
        Dim dr As DataRow

        oRows = Me.dtFolderContents.Select("[ProductID] = '" & sProductID & "'")
        For Each dr In oRows
            Me.dtFolderContents.Rows.Remove(dr)
        Next dr
        oRows = Nothing
    End Sub

    ''' <summary>
    ''' An empty sFolderID or sProductID leaves that column out of the filter; for example ("A7",
    ''' "", "P1") matches item A7 in any folder of product P1.
    ''' </summary>
    Default Public ReadOnly Property Contains(ByVal sItemID As String, Optional ByVal sFolderID As String = "", Optional ByVal sProductID As String = "") As Boolean
        Get
            Dim sFilter As String = ""
            Dim oRows() As DataRow = Nothing

            sFilter = "[ItemID] = '" & sItemID & "'"
            If sFolderID <> "" Then sFilter = sFilter & " AND [FolderID] = '" & sFolderID & "'"
            If sProductID <> "" Then sFilter = sFilter & " AND [ProductID] = '" & sProductID & "'"
            oRows = Me.dtFolderContents.Select(sFilter)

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
            Count = Me.dtFolderContents.Rows.Count
        End Get
    End Property

    ''' <summary>
    ''' When the pair is not found, the result is a new unlinked row with empty fields rather than
    ''' Nothing, so a missing pair shows as an empty ItemID.
    ''' </summary>
    Public ReadOnly Property Item(ByVal sItemID As String, ByVal sFolderID As String) As TORVEDOR_TablesFolderContentsRow
        Get
            Dim oRow As DataRow = Nothing
            oRow = Me.ItemAsDataRow(sItemID, sFolderID)

            If IsNothing(oRow) Then
                Item = New TORVEDOR_TablesFolderContentsRow
            Else
                Item = Me.GetClassFromDataRow(oRow)
            End If

            oRow = Nothing
        End Get
    End Property

    Friend ReadOnly Property ItemAsDataRow(ByVal sItemID As String, ByVal sFolderID As String) As DataRow
        Get
            Dim oRows() As DataRow = Nothing
            ' Both key columns are in the filter, so at most one row can match and taking the
            ' first is exact.
            oRows = Me.dtFolderContents.Select("[ItemID] = '" & sItemID & "' AND [FolderID] = '" & sFolderID & "'")

            If oRows.Length = 0 Then
                ItemAsDataRow = Nothing
            Else
                ItemAsDataRow = oRows(0)
            End If

            oRows = Nothing
        End Get
    End Property

    Public Sub Remove(ByVal sItemID As String, Optional ByVal sFolderID As String = "")
        Dim oRows() As DataRow = Nothing
        Dim dr As DataRow

        ' Without a folder, every row for the item is dropped across all folders and products.
        ' With a folder, only that one pair is removed, and a missing pair is ignored.
        If sFolderID = "" Then
            oRows = Me.GetItemWhereUsedAsRowArray(sItemID)
            For Each dr In oRows
                Me.dtFolderContents.Rows.Remove(dr)
            Next dr
            oRows = Nothing

        Else
            dr = Me.ItemAsDataRow(sItemID, sFolderID)
            If Not dr Is Nothing Then Me.dtFolderContents.Rows.Remove(dr)
        End If
    End Sub

    ''' <summary>
    ''' iIndex is one-based: Row(1) reads table row 0, while Row(0) or Row(Count+1) is out of range.
    ''' </summary>
    Public ReadOnly Property Row(iIndex As Integer) As TORVEDOR_TablesFolderContentsRow
        Get
            Row = Me.GetClassFromDataRow(Me.dtFolderContents.Rows(iIndex - 1))
        End Get
    End Property

    ''' <summary>
    ''' Called from row setters. The row is found by its unchanged key, removed, and its rebuilt
    ''' copy inserted at the old index so that Row(i) positions hold. A row whose key is not in the
    ''' table is ignored.
    ''' </summary>
    Friend Sub UpdateRow(ByVal oRow As TORVEDOR_TablesFolderContentsRow)
        Dim iRow As Integer
        Dim oDataRow As DataRow = Me.ItemAsDataRow(oRow.ItemID, oRow.FolderID)

        If Not oDataRow Is Nothing Then
            iRow = Me.dtFolderContents.Rows.IndexOf(oDataRow)
            Me.dtFolderContents.Rows.Remove(oDataRow)
            Me.dtFolderContents.Rows.InsertAt(Me.GetDataRowFromClass(oRow), iRow)
        End If
    End Sub

    '**************************************************
    '* Housekeeping
    '**************************************************

    Private Function GetFolderContentsAsRowArray(ByVal sFolderID As String) As DataRow()
        Dim oRows() As DataRow = Nothing
        ' DisplayOrder is text, so this sort compares strings. The padded format from the row's
        ' DisplayOrder setter makes it follow numeric order for non-negative values, e.g. 3 and 12
        ' sort as "00000003..." before "00000012...".
        oRows = Me.dtFolderContents.Select("[FolderID] = '" & sFolderID & "'", "[DisplayOrder]")
        GetFolderContentsAsRowArray = oRows
        oRows = Nothing
    End Function

    Public Function GetFolderContents(ByVal sFolderID As String) As TORVEDOR_List
        Dim oNewList As New TORVEDOR_List
        Dim oRows() As DataRow = Nothing
        oRows = Me.GetFolderContentsAsRowArray(sFolderID)

        Dim dr As DataRow
        For Each dr In oRows
            ' Each row's DisplayOrder is passed with its ItemID in DisplayOrder order; the row
            ' object is built twice per iteration, once for each field.
            oNewList.Add(Me.GetClassFromDataRow(dr).DisplayOrder, Me.GetClassFromDataRow(dr).ItemID)
        Next dr

        GetFolderContents = oNewList
    End Function

    Private Function GetItemWhereUsedAsRowArray(ByVal sItemID As String, Optional ByVal sProductID As String = "") As DataRow()
        Dim sFilter As String = ""
        Dim oRows() As DataRow = Nothing
        sFilter = "[ItemID] = '" & sItemID & "'"
        If sProductID <> "" Then sFilter = sFilter & " AND [ProductID] = '" & sProductID & "'"
        oRows = Me.dtFolderContents.Select(sFilter)
        GetItemWhereUsedAsRowArray = oRows
        oRows = Nothing
    End Function

    ''' <summary>
    ''' The result is a separate collection whose own table holds copies, so removing or editing
    ''' through it leaves this table unchanged.
    ''' </summary>
    Public Function GetItemWhereUsed(ByVal sItemID As String, Optional ByVal sProductID As String = "") As TORVEDOR_TablesFolderContents
        Dim oNewCollection As New TORVEDOR_TablesFolderContents
        Dim oRows() As DataRow = Nothing
        oRows = Me.GetItemWhereUsedAsRowArray(sItemID, sProductID)

        Dim dr As DataRow
        For Each dr In oRows
            oNewCollection.Add(Me.GetClassFromDataRow(dr))
        Next dr

        GetItemWhereUsed = oNewCollection
    End Function

    ''' <summary>
    ''' ParentCollection is assigned only after the fields are filled. While it is Nothing the key
    ''' setters accept values, and the DisplayOrder and ProductID setters skip the UpdateRow they
    ''' would otherwise run once per field.
    ''' </summary>
    Friend Function GetClassFromDataRow(ByVal oDataRow As DataRow) As TORVEDOR_TablesFolderContentsRow
        Dim oNewRow As New TORVEDOR_TablesFolderContentsRow

        oNewRow.DisplayOrder = Me.Functions.Database.GetStringFieldFromRow(oDataRow, "DisplayOrder")
        oNewRow.FolderID = Me.Functions.Database.GetStringFieldFromRow(oDataRow, "FolderID")
        oNewRow.ItemID = Me.Functions.Database.GetStringFieldFromRow(oDataRow, "ItemID")
        oNewRow.ProductID = Me.Functions.Database.GetStringFieldFromRow(oDataRow, "ProductID")
        oNewRow.ParentCollection = Me

        GetClassFromDataRow = oNewRow
        oNewRow = Nothing
    End Function

    ''' <summary>
    ''' NewRow only builds a row with this table's schema; the row joins the table when the caller
    ''' adds or inserts it.
    ''' </summary>
    Friend Function GetDataRowFromClass(ByVal oRow As TORVEDOR_TablesFolderContentsRow) As DataRow
        Dim dr As DataRow = Me.dtFolderContents.NewRow

        dr.Item("DisplayOrder") = oRow.DisplayOrder
        dr.Item("FolderID") = oRow.FolderID
        dr.Item("ItemID") = oRow.ItemID
        dr.Item("ProductID") = oRow.ProductID

        GetDataRowFromClass = dr
        dr = Nothing
    End Function

    ''' <summary>
    ''' The primary key spans FolderID and ItemID through the two-element array, so an item may sit
    ''' in many folders but only once in each.
    ''' </summary>
    Private Sub SetLocalDataTableSchema()
        If IsNothing(Me.dtFolderContents) Then
            Dim dc(1) As DataColumn
            Me.dtFolderContents = New DataTable("FolderContents")
            Me.dtFolderContents.Columns.Add(New DataColumn("FolderID", Type.GetType("System.String")))
            Me.dtFolderContents.Columns.Add(New DataColumn("ItemID", Type.GetType("System.String")))
            Me.dtFolderContents.Columns.Add(New DataColumn("DisplayOrder", Type.GetType("System.String")))
            Me.dtFolderContents.Columns.Add(New DataColumn("ProductID", Type.GetType("System.String")))

            dc(0) = dtFolderContents.Columns(0)
            dc(1) = dtFolderContents.Columns(1)
            Me.dtFolderContents.PrimaryKey = dc
        End If
    End Sub

End Class
