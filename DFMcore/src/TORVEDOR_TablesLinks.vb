''' <summary>
''' Keeps an in-memory DataTable of links and converts between its rows and TORVEDOR_TablesLinksRow
''' objects. Each row has seven string columns and is identified by ID plus RelationShip. Rows come
''' in through Add, either from a row object or from a PelnoRa.DORVODOR_LANLAREL_LinkInfo. They go
''' out through Item, Row and the Get*Links queries, which copy matches into a fresh collection.
''' Every row object handed out carries the collection that created it as its ParentCollection, so
''' setting one of its properties calls UpdateRow and rewrites the stored row in place. Filtering
''' uses DataTable.Select on LoadingObjectID, ObjectId and RelationShip.
''' </summary>
Public Class TORVEDOR_TablesLinks
#Region "Variables"
    ''' <summary>
    ''' Built by SetLocalDataTableSchema in the constructor; every other member dereferences it, so
    ''' it must not be set to Nothing through the DataTable property.
    ''' </summary>
    Private dtLinks As DataTable = Nothing
    Private Functions As New TORVEDOR_Functions
#End Region

#Region "Properties"
    ''' <summary>
    ''' A table assigned here replaces the built schema; it must carry the seven column names the
    ''' mapping methods index by, or they cannot find their columns.
    ''' </summary>
    Friend Property DataTable As DataTable
        Get
            DataTable = dtLinks
        End Get
        Set(ByVal value As DataTable)
            dtLinks = value
        End Set
    End Property
#End Region

#Region "Collection Methods"
    Public Sub Add(ByVal oRow As TORVEDOR_TablesLinksRow)
        dtLinks.Rows.Add(GetDataRowFromClass(oRow))
    End Sub
    ''' <summary>
    ''' Takes the same seven fields from the proxy type, so links can be loaded from it without
    ''' first building a TORVEDOR_TablesLinksRow.
    ''' </summary>
    Public Sub Add(ByVal oRow As PelnoRa.DORVODOR_LANLAREL_LinkInfo)
        dtLinks.Rows.Add(GetDataRowFromProxyClass(oRow))
    End Sub
    Public Sub ClearAll()
        dtLinks.Clear()
    End Sub
    ''' <summary>
    ''' Removes only the Child rows loaded under this LoadingObjectID; Parent rows for the same
    ''' value stay.
    ''' </summary>
    Public Sub ClearChildLinks(ByVal sLoadingObjectID As String)
        Dim oRows() As DataRow = Nothing
        oRows = dtLinks.Select("[LoadingObjectID] = '" & sLoadingObjectID & "' AND [RelationShip] = 'Child'")
        ' Iterating the array returned by Select rather than dtLinks.Rows lets rows be removed
        ' inside the loop without altering the collection being enumerated.
        For Each oRow As DataRow In oRows
            dtLinks.Rows.Remove(oRow)
        Next
        oRows = Nothing
    End Sub
    ''' <summary>
    ''' Mirror of ClearChildLinks: matches on ObjectId rather than LoadingObjectID and removes only
    ''' Parent rows.
    ''' </summary>
    Public Sub ClearParentLinks(ByVal sObjectID As String)
        Dim oRows() As DataRow = Nothing
        oRows = dtLinks.Select("[ObjectId] = '" & sObjectID & "' AND [RelationShip] = 'Parent'")
        For Each oRow As DataRow In oRows
            dtLinks.Rows.Remove(oRow)
        Next
        oRows = Nothing
    End Sub
    ''' <summary>
    ''' True when the value appears in either LoadingObjectID or ObjectId, whatever the
    ''' RelationShip; the link's own ID column is not checked.
    ''' </summary>
    Public ReadOnly Property Contains(ByVal sLoadingObjectID_OR_ObjectID As String) As Boolean
        Get
            Dim oRow() As DataRow = Nothing

            oRow = GetAllLinksAsRowArray(sLoadingObjectID_OR_ObjectID)

            If oRow.Length = 0 Then
                Contains = False
            Else
                Contains = True
            End If

            oRow = Nothing
        End Get
    End Property
    Public ReadOnly Property Count As Integer
        Get
            Count = dtLinks.Rows.Count
        End Get
    End Property
    ''' <summary>
    ''' A missing key yields a new empty row with no ParentCollection, so editing it changes nothing
    ''' in the table; test Contains or ItemAsDataRow first when absence matters. A found row is a
    ''' new object filled from the stored values and bound to this collection, so its setters write
    ''' back through UpdateRow.
    ''' </summary>
    Default Public Overloads ReadOnly Property Item(ByVal sLinkID As String, ByVal sRelationShip As String) As TORVEDOR_TablesLinksRow
        Get
            Dim oRow As DataRow = Nothing

            oRow = Me.ItemAsDataRow(sLinkID, sRelationShip)

            If IsNothing(oRow) Then
                Item = New TORVEDOR_TablesLinksRow
            Else
                Item = GetClassFromDataRow(oRow)
            End If

            oRow = Nothing
        End Get
    End Property
    ''' <summary>
    ''' ID and RelationShip together identify a link, so the same ID may exist once as Child and
    ''' once as Parent. When Select finds several matches only the first is returned, and no match
    ''' gives Nothing.
    ''' </summary>
    Friend ReadOnly Property ItemAsDataRow(ByVal sLinkID As String, ByVal sRelationShip As String) As DataRow
        Get
            Dim oRows() As DataRow = Nothing

            oRows = dtLinks.Select("[ID] = '" & sLinkID & "' AND [RelationShip] = '" & sRelationShip & "'")

            If oRows.Length = 0 Then
                ItemAsDataRow = Nothing
            Else
                ItemAsDataRow = oRows(0)
            End If

            oRows = Nothing
        End Get
    End Property
    Public Sub Remove(ByVal sLinkID As String, ByVal sRelationShip As String)
        Dim oDataRow As DataRow = ItemAsDataRow(sLinkID, sRelationShip)
        If Not oDataRow Is Nothing Then dtLinks.Rows.Remove(oDataRow)
    End Sub
    ''' <summary>
    ''' Same filter as GetAllLinksAsRowArray: drops every link touching the object on either side,
    ''' Child or Parent.
    ''' </summary>
    Public Sub RemoveObjectLinks(ByVal sLoadingObjectID_OR_ObjectID As String)
        Dim oRows() As DataRow = Nothing

        oRows = dtLinks.Select("[LoadingObjectID] = '" & sLoadingObjectID_OR_ObjectID & _
                               "' OR [ObjectId] = '" & sLoadingObjectID_OR_ObjectID & "'")

        For Each oRow As DataRow In oRows
            dtLinks.Rows.Remove(oRow)
        Next
    End Sub
    ''' <summary>
    ''' Index is 1-based: Row(1) reads dtLinks.Rows(0) and Row(Count) reads the last row, so 0 or
    ''' Count+1 falls outside the rows collection.
    ''' </summary>
    Public ReadOnly Overloads Property Row(ByVal iIndex As Integer) As TORVEDOR_TablesLinksRow
        Get
            Row = GetClassFromDataRow(dtLinks.Rows(iIndex - 1))
        End Get
    End Property
    ''' <summary>
    ''' Called from the row object's setters. The whole stored row is rebuilt from the object's
    ''' seven fields and put back at its old position, so Row(n) keeps returning the same link. For
    ''' example, a link at index 2 is removed and its replacement is inserted at 2. If no row has
    ''' the object's ID and RelationShip, nothing changes.
    ''' </summary>
    Friend Sub UpdateRow(ByVal oRow As TORVEDOR_TablesLinksRow)
        Dim iIndex As Integer
        Dim oExistingRow As DataRow = Me.ItemAsDataRow(oRow.ID, oRow.RelationShip)

        If Not (oExistingRow Is Nothing) Then
            iIndex = dtLinks.Rows.IndexOf(oExistingRow)
            dtLinks.Rows.Remove(oExistingRow)
            dtLinks.Rows.InsertAt(GetDataRowFromClass(oRow), iIndex)
        End If
    End Sub
#End Region

#Region "Querying Methods"
    Private Function GetAllLinksAsRowArray(ByVal sLoadingObjectID_OR_ObjectID As String) As DataRow()
        Dim oRows() As DataRow = Nothing

        oRows = dtLinks.Select("[LoadingObjectID] = '" & sLoadingObjectID_OR_ObjectID & _
                               "' OR [ObjectId] = '" & sLoadingObjectID_OR_ObjectID & "'")

        GetAllLinksAsRowArray = oRows

        oRows = Nothing
    End Function
    ''' <summary>
    ''' Returns a separate collection whose rows are copied into its own table. Removing from the
    ''' result leaves this one untouched, and items later read from the result write back to the
    ''' result, not here.
    ''' </summary>
    Public Function GetAllLinks(ByVal sLoadingObjectID_OR_ObjectID As String) As TORVEDOR_TablesLinks
        Dim oLinksCol As New TORVEDOR_TablesLinks
        Dim oRows() As DataRow = Nothing

        oRows = GetAllLinksAsRowArray(sLoadingObjectID_OR_ObjectID)

        For Each oRow As DataRow In oRows
            oLinksCol.Add(GetClassFromDataRow(oRow))
        Next

        GetAllLinks = oLinksCol
    End Function
    Private Function GetChildLinksAsRowArray(ByVal sLoadingObjectID As String) As DataRow()
        Dim oRows() As DataRow = Nothing

        oRows = dtLinks.Select("[LoadingObjectID] = '" & sLoadingObjectID & "' AND [RelationShip] = 'Child'")

        GetChildLinksAsRowArray = oRows

        oRows = Nothing
    End Function
    Public Function GetChildLinks(ByVal sLoadingObjectID As String) As TORVEDOR_TablesLinks
        Dim oLinksCol As New TORVEDOR_TablesLinks
        Dim oRows() As DataRow = Nothing

        oRows = GetChildLinksAsRowArray(sLoadingObjectID)

        For Each oRow As DataRow In oRows
            oLinksCol.Add(GetClassFromDataRow(oRow))
        Next

        GetChildLinks = oLinksCol
    End Function
    Private Function GetParentLinksAsRowArray(ByVal sObjectID As String) As DataRow()
        Dim oRows() As DataRow = Nothing

        oRows = dtLinks.Select("[ObjectId] = '" & sObjectID & "' AND [RelationShip] = 'Parent'")

        GetParentLinksAsRowArray = oRows

        oRows = Nothing
    End Function
    Public Function GetParentLinks(ByVal sObjectID As String) As TORVEDOR_TablesLinks
        Dim oLinksCol As New TORVEDOR_TablesLinks
        Dim oRows() As DataRow = Nothing

        oRows = GetParentLinksAsRowArray(sObjectID)

        For Each oRow As DataRow In oRows
            oLinksCol.Add(GetClassFromDataRow(oRow))
        Next

        GetParentLinks = oLinksCol
    End Function
#End Region

#Region "Population Methods"
    ''' <summary>
    ''' ParentCollection is assigned last on purpose. While it is still Nothing, the setters neither
    ''' call UpdateRow nor block key changes, so filling ID and RelationShip here cannot trip the
    ''' key check or rewrite the table mid-copy.
    ''' </summary>
    Friend Function GetClassFromDataRow(ByVal oDataRow As DataRow) As TORVEDOR_TablesLinksRow
        Dim oRow As New TORVEDOR_TablesLinksRow
        With oRow
            .ExtendedInformation = Functions.Database.GetStringFieldFromRow(oDataRow, "ExtendedInformation")
            .ID = Functions.Database.GetStringFieldFromRow(oDataRow, "ID")
            .LinkType = Functions.Database.GetStringFieldFromRow(oDataRow, "LinkType")
            .LoadingObjectID = Functions.Database.GetStringFieldFromRow(oDataRow, "LoadingObjectID")
            .ObjectId = Functions.Database.GetStringFieldFromRow(oDataRow, "ObjectId")
            .ObjectType = Functions.Database.GetStringFieldFromRow(oDataRow, "ObjectType")
            .RelationShip = Functions.Database.GetStringFieldFromRow(oDataRow, "RelationShip")
            .ParentCollection = Me
        End With

        GetClassFromDataRow = oRow

        oRow = Nothing
    End Function
    ''' <summary>
    ''' Builds a row from dtLinks.NewRow that is not yet in the table; the caller must add or insert
    ''' it, as Add and UpdateRow do.
    ''' </summary>
    Friend Function GetDataRowFromClass(ByVal oRow As TORVEDOR_TablesLinksRow) As DataRow
        Dim oDataRow As DataRow = dtLinks.NewRow

        With oRow
            oDataRow("ExtendedInformation") = .ExtendedInformation
            oDataRow("ID") = .ID
            oDataRow("LinkType") = .LinkType
            oDataRow("LoadingObjectID") = .LoadingObjectID
            oDataRow("ObjectId") = .ObjectId
            oDataRow("ObjectType") = .ObjectType
            oDataRow("RelationShip") = .RelationShip
        End With

        GetDataRowFromClass = oDataRow

        oDataRow = Nothing
    End Function
    Friend Function GetDataRowFromProxyClass(ByVal oRow As PelnoRa.DORVODOR_LANLAREL_LinkInfo) As DataRow
        Dim oDataRow As DataRow = dtLinks.NewRow

        With oRow
            oDataRow("ExtendedInformation") = .ExtendedInformation
            oDataRow("ID") = .ID
            oDataRow("LinkType") = .LinkType
            oDataRow("LoadingObjectID") = .LoadingObjectID
            oDataRow("ObjectId") = .ObjectId
            oDataRow("ObjectType") = .ObjectType
            oDataRow("RelationShip") = .RelationShip
        End With

        GetDataRowFromProxyClass = oDataRow

        oDataRow = Nothing
    End Function
#End Region

#Region "DataTable Schema"
    ''' <summary>
    ''' Runs only when no table exists yet, which in the constructor is always the case. Column
    ''' order matters because the key array is filled from positions 0 and 1, ID and RelationShip.
    ''' </summary>
    Private Sub SetLocalDataTableSchema()
        If IsNothing(dtLinks) Then
            dtLinks = New DataTable("Links")

            dtLinks.Columns.Add(New DataColumn("ID", Type.GetType("System.String")))
            dtLinks.Columns.Add(New DataColumn("RelationShip", Type.GetType("System.String")))
            dtLinks.Columns.Add(New DataColumn("ExtendedInformation", Type.GetType("System.String")))
            dtLinks.Columns.Add(New DataColumn("LinkType", Type.GetType("System.String")))
            dtLinks.Columns.Add(New DataColumn("LoadingObjectID", Type.GetType("System.String")))
            dtLinks.Columns.Add(New DataColumn("ObjectId", Type.GetType("System.String")))
            dtLinks.Columns.Add(New DataColumn("ObjectType", Type.GetType("System.String")))

            Dim oColumn(2) As DataColumn
            oColumn(0) = dtLinks.Columns(0)
            oColumn(1) = dtLinks.Columns(1)
            dtLinks.PrimaryKey = oColumn
        End If
    End Sub
#End Region

#Region "Constructor"
    Public Sub New()
        SetLocalDataTableSchema()
    End Sub
#End Region

End Class
