''' <summary>
''' Keeps an in-memory DataTable of synchronization entries, looked up by ObjectID, and converts
''' between its rows and TORVEDOR_TablesSynchronizationsRow objects. Entries enter through Add and
''' leave through Item, Row and GetSynchronizations, which copies matching rows into a new
''' collection. Each row object returned is bound to the collection that created it, so its setters
''' call UpdateRow to rewrite the stored row. GetSynchronizationsAsRowArray builds the filter shared
''' by querying and bulk removal.
''' </summary>
Public Class TORVEDOR_TablesSynchronizations
#Region "Variables"
    ''' <summary>
    ''' Created by SetLocalDataTableSchema; all members assume it is not Nothing.
    ''' </summary>
    Private dtSyncs As DataTable = Nothing
    Private Functions As New TORVEDOR_Functions
#End Region

#Region "Properties"
    ''' <summary>
    ''' Replacing the table drops the built schema; the new one must have the seven column names
    ''' used by the mapping methods.
    ''' </summary>
    Friend Property DataTable As DataTable
        Get
            DataTable = dtSyncs
        End Get
        Set(ByVal value As DataTable)
            dtSyncs = value
        End Set
    End Property
#End Region

#Region "Collection Methods"
    Public Sub Add(ByVal oRow As TORVEDOR_TablesSynchronizationsRow)
        dtSyncs.Rows.Add(GetDataRowFromClass(oRow))
    End Sub
    Public Sub ClearAll()
        dtSyncs.Clear()
    End Sub
    ''' <summary>
    ''' Matches on ObjectID only, the single column every lookup in this class uses.
    ''' </summary>
    Public ReadOnly Property Contains(ByVal sObjectID As String) As Boolean
        Get
            Dim oRow() As DataRow = Nothing
            oRow = dtSyncs.Select("[ObjectID] = '" & sObjectID & "'")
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
            Count = dtSyncs.Rows.Count
        End Get
    End Property
    ''' <summary>
    ''' An unknown ObjectID yields a new detached row whose edits reach no table; a found row is a
    ''' new object bound to this collection, so edits to it write back.
    ''' </summary>
    Default Public Overloads ReadOnly Property Item(ByVal sObjectID As String) As TORVEDOR_TablesSynchronizationsRow
        Get
            Dim oRow As DataRow = Nothing
            oRow = Me.ItemAsDataRow(sObjectID)
            If IsNothing(oRow) Then
                Item = New TORVEDOR_TablesSynchronizationsRow
            Else
                Item = GetClassFromDataRow(oRow)
            End If
            oRow = Nothing
        End Get
    End Property
    ''' <summary>
    ''' Returns the first row matching ObjectID, or Nothing when there is none.
    ''' </summary>
    Friend ReadOnly Property ItemAsDataRow(ByVal sObjectID As String) As DataRow
        Get
            Dim oRows() As DataRow = Nothing
            oRows = dtSyncs.Select("[ObjectID] = '" & sObjectID & "'")
            If oRows.Length = 0 Then
                ItemAsDataRow = Nothing
            Else
                ItemAsDataRow = oRows(0)
            End If
            oRows = Nothing
        End Get
    End Property
    Public Sub Remove(ByVal sObjectID As String)
        Dim oRow As DataRow = ItemAsDataRow(sObjectID)
        If Not (oRow Is Nothing) Then dtSyncs.Rows.Remove(oRow)
    End Sub
    ''' <summary>
    ''' Index is 1-based: Row(1) maps to dtSyncs.Rows(0).
    ''' </summary>
    Public ReadOnly Overloads Property Row(ByVal iIndex As Integer) As TORVEDOR_TablesSynchronizationsRow
        Get
            Row = GetClassFromDataRow(dtSyncs.Rows(iIndex - 1))
        End Get
    End Property
    ''' <summary>
    ''' Invoked by the row object's setters. It rebuilds the stored row from all seven fields and
    ''' reinserts it at the same index, so positional reads through Row stay stable. An ObjectID not
    ''' in the table leaves the table unchanged.
    ''' </summary>
    Friend Sub UpdateRow(ByVal oRow As TORVEDOR_TablesSynchronizationsRow)
        Dim iIndex As Integer
        Dim oExistingRow As DataRow = Me.ItemAsDataRow(oRow.ObjectID)

        If Not (oExistingRow Is Nothing) Then
            iIndex = dtSyncs.Rows.IndexOf(oExistingRow)
            dtSyncs.Rows.Remove(oExistingRow)
            dtSyncs.Rows.InsertAt(GetDataRowFromClass(oRow), iIndex)
        End If
    End Sub
#End Region

#Region "Querying Methods"
    ''' <summary>
    ''' Each non-empty argument adds one equality test, and the tests are joined with AND. For
    ''' example, sProjectID "P1" with sSyncType "Full" gives [ProjectID] = 'P1' AND [SyncType] =
    ''' 'Full'. With every argument empty the filter is empty and Select returns all rows.
    ''' </summary>
    Private Function GetSynchronizationsAsRowArray(Optional ByVal sLANLAREL_ID As String = "", _
                                                   Optional ByVal sProjectID As String = "", _
                                                   Optional ByVal sObjectType As String = "", _
                                                   Optional ByVal sSyncType As String = "") As DataRow()
        Dim oRows() As DataRow = Nothing
        Dim sFilter As String = ""
        Dim sSortOrder As String = ""

        If sLANLAREL_ID <> "" Then
            ' Adds the separator only when a test already exists, so the filter never starts with
            ' AND.
            If sFilter <> "" Then sFilter = sFilter & " AND "
            sFilter = sFilter & "[LANLAREL_ID] = '" & sLANLAREL_ID & "'"
        End If

        If sProjectID <> "" Then
            If sFilter <> "" Then sFilter = sFilter & " AND "
            sFilter = sFilter & "[ProjectID] = '" & sProjectID & "'"
        End If

        If sObjectType <> "" Then
            If sFilter <> "" Then sFilter = sFilter & " AND "
            sFilter = sFilter & "[ObjectType] = '" & sObjectType & "'"
        End If

        If sSyncType <> "" Then
            If sFilter <> "" Then sFilter = sFilter & " AND "
            sFilter = sFilter & "[SyncType] = '" & sSyncType & "'"
        End If

        sSortOrder = ""

        If sSortOrder = "" Then
            oRows = dtSyncs.Select(sFilter)
        Else
            oRows = dtSyncs.Select(sFilter, sSortOrder)
        End If

        GetSynchronizationsAsRowArray = oRows

        oRows = Nothing
    End Function
    ''' <summary>
    ''' Rows are copied into the new collection's own table, so changes to the result leave this
    ''' table unchanged.
    ''' </summary>
    Public Function GetSynchronizations(Optional ByVal sLANLAREL_ID As String = "", _
                                        Optional ByVal sProjectID As String = "", _
                                        Optional ByVal sObjectType As String = "", _
                                        Optional ByVal sSyncType As String = "") As TORVEDOR_TablesSynchronizations
        Dim oSyncCol As New TORVEDOR_TablesSynchronizations
        Dim oRows() As DataRow = Nothing

        oRows = GetSynchronizationsAsRowArray(sLANLAREL_ID, sProjectID, sObjectType, sSyncType)

        For Each oRow As DataRow In oRows
            oSyncCol.Add(GetClassFromDataRow(oRow))
        Next

        GetSynchronizations = oSyncCol
    End Function
    ''' <summary>
    ''' Uses the same filter as GetSynchronizations, so a call with no arguments empties the table.
    ''' The loop walks the array returned by Select, so removing rows does not disturb it.
    ''' </summary>
    Public Sub RemoveSynchronizations(Optional ByVal sLANLAREL_ID As String = "", _
                                     Optional ByVal sProjectID As String = "", _
                                     Optional ByVal sObjectType As String = "", _
                                     Optional ByVal sSyncType As String = "")
        Dim oRows() As DataRow = Nothing

        oRows = GetSynchronizationsAsRowArray(sLANLAREL_ID, sProjectID, sObjectType, sSyncType)

        For Each oRow As DataRow In oRows
            dtSyncs.Rows.Remove(oRow)
        Next

    End Sub
#End Region

#Region "Population Methods"
    ''' <summary>
    ''' ParentCollection is set after the fields so that the ObjectID key guard and UpdateRow stay
    ''' inactive while the copy is filled.
    ''' </summary>
    Friend Function GetClassFromDataRow(ByVal oDataRow As DataRow) As TORVEDOR_TablesSynchronizationsRow
        Dim oRow As New TORVEDOR_TablesSynchronizationsRow
        With oRow
            .LANLAREL_ID = Functions.Database.GetStringFieldFromRow(oDataRow, "LANLAREL_ID")
            .ObjectID = Functions.Database.GetStringFieldFromRow(oDataRow, "ObjectID")
            .ObjectDisplayName = Functions.Database.GetStringFieldFromRow(oDataRow, "ObjectDisplayName")
            .ObjectType = Functions.Database.GetStringFieldFromRow(oDataRow, "ObjectType")
            .ProjectID = Functions.Database.GetStringFieldFromRow(oDataRow, "ProjectID")
            .ProjectDisplayName = Functions.Database.GetStringFieldFromRow(oDataRow, "ProjectDisplayName")
            .SyncType = Functions.Database.GetStringFieldFromRow(oDataRow, "SyncType")
            .ParentCollection = Me
        End With
        GetClassFromDataRow = oRow
        oRow = Nothing
    End Function
    ''' <summary>
    ''' Returns a row from dtSyncs.NewRow that is not yet in the table; Add and UpdateRow place it.
    ''' </summary>
    Friend Function GetDataRowFromClass(ByVal oRow As TORVEDOR_TablesSynchronizationsRow) As DataRow
        Dim oDataRow As DataRow = dtSyncs.NewRow
        With oRow
            oDataRow("LANLAREL_ID") = .LANLAREL_ID
            oDataRow("ObjectDisplayName") = .ObjectDisplayName
            oDataRow("ObjectID") = .ObjectID
            oDataRow("ObjectType") = .ObjectType
            oDataRow("ProjectID") = .ProjectID
            oDataRow("ProjectDisplayName") = .ProjectDisplayName
            oDataRow("SyncType") = .SyncType
        End With
        GetDataRowFromClass = oDataRow
        oDataRow = Nothing
    End Function
#End Region

#Region "DataTable Schema"
    ''' <summary>
    ''' ObjectID must stay the first column because the key array is filled from position 0.
    ''' </summary>
    Private Sub SetLocalDataTableSchema()
        If IsNothing(dtSyncs) Then
            dtSyncs = New DataTable("Synchronizations")

            dtSyncs.Columns.Add(New DataColumn("ObjectID", Type.GetType("System.String")))
            dtSyncs.Columns.Add(New DataColumn("ObjectDisplayName", Type.GetType("System.String")))
            dtSyncs.Columns.Add(New DataColumn("ObjectType", Type.GetType("System.String")))
            dtSyncs.Columns.Add(New DataColumn("SyncType", Type.GetType("System.String")))
            dtSyncs.Columns.Add(New DataColumn("ProjectID", Type.GetType("System.String")))
            dtSyncs.Columns.Add(New DataColumn("ProjectDisplayName", Type.GetType("System.String")))
            dtSyncs.Columns.Add(New DataColumn("LANLAREL_ID", Type.GetType("System.String")))

            Dim oColumns(1) As DataColumn
            oColumns(0) = dtSyncs.Columns(0)
            dtSyncs.PrimaryKey = oColumns
        End If
    End Sub
#End Region

#Region "Constructor"
    Public Sub New()
        SetLocalDataTableSchema()
    End Sub
#End Region

End Class
