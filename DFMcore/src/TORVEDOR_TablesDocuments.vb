Option Strict On
Option Explicit On
Imports System.Data

''' <summary>
''' Keeps document rows in a DataTable keyed by Design_ID. Rows go in and come out as
''' TORVEDOR_TablesDocumentsRow copies. A copy made by this class points back here, so changing one of
''' its properties rewrites the matching table row.
''' </summary>
Public Class TORVEDOR_TablesDocuments

    Private dtDocuments As DataTable = Nothing
    Private Constants As New TORVEDOR_Constants
    Private DB As New TORVEDOR_Functions_DB
    Private DFMex As New TORVEDOR_Exception

    Public Sub New()
        SetLocalDataTableSchema()
    End Sub


    ''' <summary>
    ''' A table set here must have the same column names, because every read, write and filter below
    ''' refers to them by name. The schema is built only in the constructor.
    ''' </summary>
    Friend Property DataTable() As DataTable
        Get
            DataTable = dtDocuments
        End Get
        Set(ByVal value As DataTable)
            dtDocuments = value
        End Set
    End Property
    ''' <summary>
    ''' The object passed in is turned into a new DataRow and is not itself attached to this table.
    ''' Design_ID is the primary key, so adding an ID already present throws a ConstraintException.
    ''' </summary>
    Friend Sub Add(ByVal oRow As TORVEDOR_TablesDocumentsRow)
        dtDocuments.Rows.Add(GetDataRowFromClass(oRow))
    End Sub
    ''' <summary>
    ''' Parent_Product_Name joins the product and LANLAREL names, e.g. "Bracket" and "Main" give "Bracket
    ''' -on- Main". oRow has no parent collection while it is filled, so its setters only stamp
    ''' Last_Activity_Date, which ends up as the time of this call.
    ''' </summary>
    Public Sub Add(ByVal oDesign As TORVEDOR_CoreTablesDesignsRow)
        Dim oRow As New TORVEDOR_TablesDocumentsRow
        oRow.Design_ID = oDesign.Design_ID
        oRow.Design_Name = oDesign.Design_Name
        oRow.Design_Number = oDesign.Design_Number
        oRow.Design_Revision = oDesign.Design_Revision
        oRow.Design_Version = oDesign.Design_Version
        oRow.Design_Source = oDesign.Design_Source
        oRow.Design_Status = oDesign.Design_Status
        oRow.Design_Type = oDesign.Design_Type
        oRow.Parent_Product_ID = oDesign.ParentInfo.Product_ID
        oRow.Parent_Product_Name = oDesign.ParentInfo.Product_DisplayName & " -on- " & oDesign.ParentInfo.LANLAREL_DisplayName
        oRow.Thumbnail_FileName = oDesign.Thumbnail_FileName
        oRow.UnderChangeStatus = oDesign.UnderChangeStatus
        oRow.LANLAREL_ID = oDesign.ParentInfo.LANLAREL_ID
        oRow.Next_Version_ID = oDesign.Next_Version_ID
        Add(oRow)
        oRow = Nothing
    End Sub
    Public Sub ClearAll()
        dtDocuments.Clear()
    End Sub

    ''' <summary>
    ''' As the default property, table("id") returns whether the ID is present, not the row.
    ''' </summary>
    Default Public ReadOnly Property Contains(ByVal sDesignID As String) As Boolean
        Get
            Dim as_DataRows() As DataRow = Nothing

            as_DataRows = dtDocuments.Select("[Design_ID] = '" & sDesignID & "'")

            If as_DataRows.Length = 0 Then
                Contains = False
            Else
                Contains = True
            End If

            as_DataRows = Nothing
        End Get
    End Property
    Public ReadOnly Property Count() As Integer
        Get
            Count = dtDocuments.Rows.Count
        End Get
    End Property
    ''' <summary>
    ''' Never returns Nothing: an ID that is not found yields a new empty row whose Design_ID is "".
    ''' A row that is found comes back as a copy attached to this table.
    ''' </summary>
    Public ReadOnly Property Item(ByVal sDesignID As String) As TORVEDOR_TablesDocumentsRow
        Get
            Dim oDataRow As DataRow = Nothing

            oDataRow = ItemAsDataRow(sDesignID)
            If IsNothing(oDataRow) Then
                Item = New TORVEDOR_TablesDocumentsRow
            Else
                Item = GetClassFromDataRow(oDataRow)
            End If

            oDataRow = Nothing
        End Get
    End Property
    ''' <summary>
    ''' Returns Nothing when the ID is absent. The primary key allows at most one match.
    ''' </summary>
    Friend ReadOnly Property ItemAsDataRow(ByVal sDesignID As String) As DataRow
        Get
            Dim oDataRows() As DataRow = Nothing

            oDataRows = dtDocuments.Select("[Design_ID] = '" & sDesignID & "'")
            If oDataRows.Length = 0 Then
                ItemAsDataRow = Nothing
            Else
                ItemAsDataRow = oDataRows(0)
            End If

            oDataRows = Nothing
        End Get
    End Property
    Public Sub Remove(ByVal sDesignID As String)
        Dim oDataRow As DataRow = ItemAsDataRow(sDesignID)
        If oDataRow IsNot Nothing Then dtDocuments.Rows.Remove(oDataRow)
    End Sub
    ''' <summary>
    ''' The index is 1-based: 1 returns the first row and Count returns the last.
    ''' </summary>
    Public ReadOnly Property Row(ByVal iIndex As Integer) As TORVEDOR_TablesDocumentsRow
        Get
            Dim oRow As TORVEDOR_TablesDocumentsRow
            oRow = GetClassFromDataRow(dtDocuments.Rows(iIndex - 1))
            Row = oRow
        End Get
    End Property
    ''' <summary>
    ''' Replaces the row with the same Design_ID, and leaves the table unchanged when there is none.
    ''' </summary>
    Friend Sub UpdateRow(ByVal oRow As TORVEDOR_TablesDocumentsRow)
        Dim oDataRow As DataRow
        Dim iIndex As Integer

        oDataRow = ItemAsDataRow(oRow.Design_ID)
        If oDataRow IsNot Nothing Then
            iIndex = dtDocuments.Rows.IndexOf(oDataRow)
            ' The old row must go before the new one is inserted, because two rows with the same
            ' Design_ID would break the primary key. Reinserting at the old index keeps positions,
            ' so Row(i) still returns this document. Any DataRow reference to the old row is
            ' detached afterwards.
            dtDocuments.Rows.Remove(oDataRow)
            dtDocuments.Rows.InsertAt(GetDataRowFromClass(oRow), iIndex)
        End If

    End Sub

    ''' <summary>
    ''' Builds a DataTable filter from the bit flags in iFilter. Flags in the same group are joined
    ''' with OR, and the groups are joined with AND. For example, iFilter = 25 (1 + 8 + 16) gives
    ''' "([Design_Source] = 'Design') AND ([Design_Status] = 'In' OR [Design_Status] = 'New')".
    ''' Source bits: 1 Design, 2 xRef, 4 shares. Status bits: 8 In, 16 New, 32 Out, 64 Pending, 1024
    ''' Edit, 2048 CheckIn. Type bits: 128 AutoCAD, 256 File Sharing. 512 has a next version. 4096,
    ''' 8192 and 16384 test the change status. Product, LANLAREL and name or number are then ANDed on,
    ''' and an empty string leaves each of them out.
    ''' </summary>
    Private Function GetDocumentListAsRowArray( _
 ByVal iFilter As Integer, _
 ByVal iSort As Integer, _
 Optional ByVal sProductID As String = "", _
 Optional ByVal sLANLAREL_ID As String = "", _
 Optional ByVal sDocumentNameOrNumber As String = "") _
 As DataRow()

        Dim aDataRows() As DataRow = Nothing
        Dim sOutput As String = ""
        Dim sFilterByVersionHistory As String
        Dim sFilterByDesignSource As String = ""
        Dim sFilterByStatus As String = ""
        Dim sFilterByDesignType As String = ""
        sFilterByVersionHistory = ""
        Dim sFilterByUnderChangeStatus As String = ""
        Dim sSortStatement As String = ""

        ' With iFilter = 0, every row with a non-empty Design_ID is kept. A nonzero value that
        ' sets none of the known bits leaves the expression empty, and Select with an empty filter
        ' returns every row.
        If iFilter = 0 Then
            '-- Don't filter anything

            sOutput = "Design_ID <> ''"

        Else
            '-- Source
            If (iFilter And 1) = 1 Then
                '-- The user wants to see checked in and new designs

                If sFilterByDesignSource <> "" Then sFilterByDesignSource &= " OR "
                sFilterByDesignSource &= "[Design_Source] = 'Design'"
            End If

            If (iFilter And 4) = 4 Then
                '-- The user wants to see designs shared using Share File or Share Folder

                If sFilterByDesignSource <> "" Then sFilterByDesignSource &= " OR "
                sFilterByDesignSource &= "[Design_Source] = 'Share File'"
                sFilterByDesignSource &= " OR [Design_Source] = 'Share Folder'"
                sFilterByDesignSource &= " OR [Design_Source] = 'Publish Sheet'"
                sFilterByDesignSource &= " OR [Design_Source] = 'Share DWG'"

            End If

            If (iFilter And 2) = 2 Then
                '-- The user wants to see any design which was brought in through xRef

                If sFilterByDesignSource <> "" Then sFilterByDesignSource &= " OR "
                sFilterByDesignSource &= "[Design_Source] = 'xRef'"
            End If

            '-- Version Status
            If (iFilter And 8) = 8 Then
                '-- The user wants to see any design which has locked checked in status

                If sFilterByStatus <> "" Then sFilterByStatus &= " OR "
                sFilterByStatus &= "[Design_Status] = 'In'"
            End If

            If (iFilter And 16) = 16 Then
                '-- The user wants to see any design which has new status

                If sFilterByStatus <> "" Then sFilterByStatus &= " OR "
                sFilterByStatus &= "[Design_Status] = 'New'"
            End If

            If (iFilter And 32) = 32 Then
                '-- The user wants to see any design which has checked out status

                If sFilterByStatus <> "" Then sFilterByStatus &= " OR "
                sFilterByStatus &= "[Design_Status] = 'Out'"
            End If

            If (iFilter And 64) = 64 Then
                '-- The user wants to see any design which has pending status

                If sFilterByStatus <> "" Then sFilterByStatus &= " OR "
                sFilterByStatus &= "[Design_Status] = 'Pending'"
            End If

            If (iFilter And 2048) = 2048 Then
                '-- The user wants to see any design which has pending check in status

                If sFilterByStatus <> "" Then sFilterByStatus &= " OR "
                sFilterByStatus &= "[Design_Status] = 'CheckIn'"
            End If

            If (iFilter And 1024) = 1024 Then
                '-- The user wants to see any design which has pending check out status

                If sFilterByStatus <> "" Then sFilterByStatus &= " OR "
                sFilterByStatus &= "[Design_Status] = 'Edit'"
            End If

            '-- Type
            If (iFilter And 128) = 128 Then
                '-- The user wants to see any design which is an AutoCAD

                If sFilterByDesignType <> "" Then sFilterByDesignType &= " OR "
                sFilterByDesignType &= "[Design_Type] = 'AutoCAD'"
            End If

            If (iFilter And 256) = 256 Then
                '-- The user wants to see any design which is a file sharing document

                If sFilterByDesignType <> "" Then sFilterByDesignType &= " OR "
                sFilterByDesignType &= "[Design_Type] = 'File Sharing'"
            End If

            If (iFilter And 512) = 512 Then
                ' Keeps only rows whose Next_Version_ID is filled in.
                sFilterByVersionHistory &= "[Next_Version_ID] <> ''"
            End If

            If (iFilter And 4096) = 4096 Then
                '-- The user wants to see any design which has not been locked with ChangeStatus

                If sFilterByUnderChangeStatus <> "" Then sFilterByUnderChangeStatus &= " OR "
                sFilterByUnderChangeStatus &= "[UnderChangeStatus] = 'NotUnderChange'"
            End If

            If (iFilter And 8192) = 8192 Then
                '-- The user wants to see any design which an ECO has possibility locked, but replaced by new released revision

                If sFilterByUnderChangeStatus <> "" Then sFilterByUnderChangeStatus &= " OR "
                sFilterByUnderChangeStatus &= "[UnderChangeStatus] = 'UnderChangeAvailable'"
            End If

            If (iFilter And 16384) = 16384 Then
                '-- The user wants to see any design which has already been locked by any ECO

                If sFilterByUnderChangeStatus <> "" Then sFilterByUnderChangeStatus &= " OR "
                sFilterByUnderChangeStatus &= "[UnderChangeStatus] = 'UnderChangeUnavailable'"
            End If


            If sFilterByDesignSource <> "" Then
                '-- This filter has something in it

                If sOutput <> "" Then sOutput &= " AND "
                sOutput &= "(" & sFilterByDesignSource & ")"
            End If

            If sFilterByStatus <> "" Then
                '-- This filter has something in it

                If sOutput <> "" Then sOutput &= " AND "
                sOutput &= "(" & sFilterByStatus & ")"
            End If

            If sFilterByDesignType <> "" Then
                '-- This filter has something in it

                If sOutput <> "" Then sOutput &= " AND "
                sOutput &= "(" & sFilterByDesignType & ")"
            End If

            If sFilterByVersionHistory <> "" Then
                '-- This filter has something in it

                If sOutput <> "" Then sOutput &= " AND "
                sOutput &= "(" & sFilterByVersionHistory & ")"
            End If

            If sFilterByUnderChangeStatus <> "" Then
                '-- This filter has something in it

                If sOutput <> "" Then sOutput &= " AND "
                sOutput &= "(" & sFilterByUnderChangeStatus & ")"
            End If
        End If

        ' Each flag group above is bracketed, so these plain conditions ANDed after it cannot mix
        ' with the ORs inside the groups.
        If sProductID <> "" Then
            If sOutput <> "" Then sOutput &= " AND "
            sOutput &= "[Parent_Product_ID] = '" & sProductID & "'"
        End If

        If sLANLAREL_ID <> "" Then
            If sOutput <> "" Then sOutput &= " AND "
            sOutput &= "[LANLAREL_ID] = '" & sLANLAREL_ID & "'"
        End If

        If sDocumentNameOrNumber <> "" Then
            If sOutput <> "" Then sOutput &= " AND "
            ' Quotes are doubled so the text stays one string literal, e.g. 5' Bolt becomes 5''
            ' Bolt. The * at both ends makes this a contains match on either name or number.
            Dim sSearchText As String = sDocumentNameOrNumber.Replace("'", "''")
            sOutput &= "([Design_Name] LIKE '*" & sSearchText & "*' OR [Design_Number] LIKE '*" & sSearchText & "*')"
        End If

        '-- Figure out the sort statement
        Select Case iSort
            ' iSort is a single choice, not flags: 1 sorts by name, 2 by parent product name, 4 by
            ' newest activity first. Any other value, 3 included, leaves the rows unsorted.
            Case 1
                sSortStatement = "Design_Name"
            Case 2
                sSortStatement = "Parent_Product_Name"
            Case 4
                sSortStatement = "Last_Activity_Date DESC"
            Case Else
                sSortStatement = ""
        End Select

        If sSortStatement = "" Then
            ' Without a sort string, Select returns the matches in primary-key order, that is, by
            ' Design_ID.
            aDataRows = dtDocuments.Select(sOutput)
        Else
            aDataRows = dtDocuments.Select(sOutput, sSortStatement)
        End If

        '-- Done!
        GetDocumentListAsRowArray = aDataRows

    End Function
    ''' <summary>
    ''' Each item is a copy attached to this table, so setting its properties writes back here.
    ''' </summary>
    Public Function GetDocumentList( _
  ByVal iFilter As Integer, _
  ByVal iSort As Integer, _
  Optional ByVal sProductID As String = "", _
  Optional ByVal sLANLAREL_ID As String = "", _
  Optional ByVal sDocumentNameOrNumber As String = "") _
  As TORVEDOR_ListDesign

        Dim oList As New TORVEDOR_ListDesign
        Dim aDataRows() As DataRow = Nothing
        Dim oDataRow As DataRow

        aDataRows = GetDocumentListAsRowArray(iFilter, iSort, sProductID, sLANLAREL_ID, sDocumentNameOrNumber)

        For Each oDataRow In aDataRows
            oList.Add(GetClassFromDataRow(oDataRow))
        Next

        GetDocumentList = oList

    End Function
    ''' <summary>
    ''' Lists each parent product once, keyed by Parent_Product_ID and named by the first matching
    ''' row's Parent_Product_Name. The order follows iSort, so 2 lists the names alphabetically. No
    ''' product, LANLAREL or name filter is applied here.
    ''' </summary>
    Public Function GetProjectList(ByVal iFilter As Integer, ByVal iSort As Integer) As TORVEDOR_List

        Dim oList As New TORVEDOR_List
        Dim aDataRows() As DataRow = Nothing
        Dim oDataRow As DataRow
        Dim oRow As TORVEDOR_TablesDocumentsRow

        aDataRows = GetDocumentListAsRowArray(iFilter, iSort)

        For Each oDataRow In aDataRows
            oRow = GetClassFromDataRow(oDataRow)
            If Not oList.Contains(oRow.Parent_Product_ID) Then
                oList.Add(oRow.Parent_Product_Name, oRow.Parent_Product_ID)
            End If
        Next

        GetProjectList = oList

    End Function
    ''' <summary>
    ''' The setters run while the new object has no parent and no date, so they neither throw on
    ''' Design_ID nor write back to the table.
    ''' </summary>
    Friend Function GetClassFromDataRow(ByVal oDataRow As DataRow) As TORVEDOR_TablesDocumentsRow

        Dim oRow As New TORVEDOR_TablesDocumentsRow

        oRow.Design_ID = DB.GetStringFieldFromRow(oDataRow, "Design_ID")
        oRow.Design_Name = DB.GetStringFieldFromRow(oDataRow, "Design_Name")
        oRow.Design_Number = DB.GetStringFieldFromRow(oDataRow, "Design_Number")
        oRow.Design_Revision = DB.GetStringFieldFromRow(oDataRow, "Design_Revision")
        oRow.Design_Version = DB.GetStringFieldFromRow(oDataRow, "Design_Version")
        oRow.Design_Source = DB.GetStringFieldFromRow(oDataRow, "Design_Source")
        oRow.Design_Status = DB.GetStringFieldFromRow(oDataRow, "Design_Status")
        oRow.Design_Type = DB.GetStringFieldFromRow(oDataRow, "Design_Type")
        oRow.LANLAREL_ID = DB.GetStringFieldFromRow(oDataRow, "LANLAREL_ID")
        oRow.Next_Version_ID = DB.GetStringFieldFromRow(oDataRow, "Next_Version_ID")
        oRow.Parent_Product_ID = DB.GetStringFieldFromRow(oDataRow, "Parent_Product_ID")
        oRow.Parent_Product_Name = DB.GetStringFieldFromRow(oDataRow, "Parent_Product_Name")
        oRow.Thumbnail_FileName = DB.GetStringFieldFromRow(oDataRow, "Thumbnail_FileName")
        oRow.UnderChangeStatus = DB.GetStringFieldFromRow(oDataRow, "UnderChangeStatus")

        ' Puts back the stored date over the current time that the setters stamped.
        oRow.dLastActivityDate = (DB.GetDateFieldFromRow(oDataRow, "Last_Activity_Date"))
        ' Attaching must come last. Set earlier, each setter would call UpdateRow and replace the
        ' very DataRow being read.
        oRow.ParentCollection = Me

        GetClassFromDataRow = oRow
        oRow = Nothing

    End Function
    ''' <summary>
    ''' Returns a detached row with this table's schema, which the caller then adds or inserts. A
    ''' row that was never stamped stores DateTime.MinValue as its date.
    ''' </summary>
    Friend Function GetDataRowFromClass(ByVal oRow As TORVEDOR_TablesDocumentsRow) As DataRow

        Dim oDataRow As DataRow = dtDocuments.NewRow

        oDataRow("Design_ID") = oRow.Design_ID
        oDataRow("Design_Name") = oRow.Design_Name
        oDataRow("Design_Number") = oRow.Design_Number
        oDataRow("Design_Revision") = oRow.Design_Revision
        oDataRow("Design_Version") = oRow.Design_Version
        oDataRow("Design_Source") = oRow.Design_Source
        oDataRow("Design_Status") = oRow.Design_Status
        oDataRow("Design_Type") = oRow.Design_Type
        oDataRow("LANLAREL_ID") = oRow.LANLAREL_ID
        oDataRow("Last_Activity_Date") = oRow.Last_Activity_Date
        oDataRow("Next_Version_ID") = oRow.Next_Version_ID
        oDataRow("Parent_Product_ID") = oRow.Parent_Product_ID
        oDataRow("Parent_Product_Name") = oRow.Parent_Product_Name
        oDataRow("Thumbnail_FileName") = oRow.Thumbnail_FileName
        oDataRow("UnderChangeStatus") = oRow.UnderChangeStatus

        GetDataRowFromClass = oDataRow
        oDataRow = Nothing

    End Function
    Private Sub SetLocalDataTableSchema()
        If IsNothing(dtDocuments) Then
            dtDocuments = New DataTable("Documents")
            dtDocuments.Columns.Add(New DataColumn("Design_ID", Type.GetType("System.String")))
            dtDocuments.Columns.Add(New DataColumn("Design_Name", Type.GetType("System.String")))
            dtDocuments.Columns.Add(New DataColumn("Design_Number", Type.GetType("System.String")))
            dtDocuments.Columns.Add(New DataColumn("Design_Revision", Type.GetType("System.String")))
            dtDocuments.Columns.Add(New DataColumn("Design_Version", Type.GetType("System.String")))
            dtDocuments.Columns.Add(New DataColumn("Design_Source", Type.GetType("System.String")))
            dtDocuments.Columns.Add(New DataColumn("Design_Status", Type.GetType("System.String")))
            dtDocuments.Columns.Add(New DataColumn("Design_Type", Type.GetType("System.String")))
            dtDocuments.Columns.Add(New DataColumn("LANLAREL_ID", Type.GetType("System.String")))
            dtDocuments.Columns.Add(New DataColumn("Last_Activity_Date", Type.GetType("System.DateTime")))
            dtDocuments.Columns.Add(New DataColumn("Next_Version_ID", Type.GetType("System.String")))
            dtDocuments.Columns.Add(New DataColumn("Parent_Product_Name", Type.GetType("System.String")))
            dtDocuments.Columns.Add(New DataColumn("Parent_Product_ID", Type.GetType("System.String")))
            dtDocuments.Columns.Add(New DataColumn("Thumbnail_FileName", Type.GetType("System.String")))
            dtDocuments.Columns.Add(New DataColumn("UnderChangeStatus", Type.GetType("System.String")))
            ' Making Design_ID (column 0) the primary key keeps it unique and non-null, so lookups
            ' by ID find at most one row.
            Dim aColumns(0) As DataColumn
            aColumns(0) = dtDocuments.Columns(0)
            dtDocuments.PrimaryKey = aColumns
        End If
    End Sub

End Class
