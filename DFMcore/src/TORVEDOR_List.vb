''' <summary>Collection object for TORVEDOR_ListItem objects. 
'''<exampleCollapsed>
'''
'''Populate TORVEDOR_List object.
'''............................................................`
'''Dim oList As New TORVEDOR_List
'''Dim oItem As TORVEDOR_ListItem
'''For i as integer = 0 to 9999
'''
'''    oItem = New TORVEDOR_ListItem
'''    oItem.ID = DFMcore.TORVEDOR_Functions.CreateNewGUID
'''    oItem.DisplayName = "Item " & i
'''
'''    ' Add new object to TORVEDOR_List collection object
'''    oList.Add(oItem)
'''
'''Next
'''............................................................,
'''
'''
'''Read TORVEDOR_List object.
'''............................................................`
'''For Each oItem In oList
'''   
'''   MsgBox("Display Name:  " & oItem.DisplayName & vbNewLine & _
'''          "GUID:  " & oItem.ID)
'''
'''Next
'''............................................................,
'''
'''
'''Search Collection for Specific Item.
'''............................................................`
'''If oList.Contains("{405cb80b-e6a6-11d3-a7ee-00104bcc7a67}") Then
'''    MsgBox("Found It!")
'''End If
'''............................................................,
'''
'''
'''Clear List Items
'''............................................................`
'''oList.ClearAll
'''............................................................,
'''
'''</exampleCollapsed>
Public Class TORVEDOR_List
    ''' <summary>
    ''' A Visual Basic Collection keyed by item ID. Positions are 1-based, and adding a second item
    ''' with an ID already used as a key throws.
    ''' </summary>
    Private cRows As New Collection
    Public Sub Add(ByVal oListItem As TORVEDOR_ListItem)
        cRows.Add(oListItem, oListItem.ID)
    End Sub
    Public Sub Add(ByVal sDisplayName As String, ByVal sID As String)
        Dim oItem As New TORVEDOR_ListItem
        oItem.DisplayName = sDisplayName
        oItem.ID = sID
        cRows.Add(oItem, oItem.ID)
    End Sub
    ''' <summary>
    ''' Removes by key, so an ID that is not present throws.
    ''' </summary>
    Public Sub Remove(ByVal sID As String)
        cRows.Remove(sID)
    End Sub
    ''' <summary>
    ''' Walks every item instead of using the key, so it answers False without throwing when the ID
    ''' is absent.
    ''' </summary>
    Public Function Contains(ByVal sID As String) As Boolean
        For Each oItem As TORVEDOR_ListItem In cRows
            If oItem.ID = sID Then
                Return True
            End If
        Next
        Return False
    End Function
    Public ReadOnly Property Count() As Integer
        Get
            Return cRows.Count
        End Get
    End Property
    ''' <summary>
    ''' Positions are 1-based: Row(1) is the first item added, and Row(0) throws.
    ''' </summary>
    Public ReadOnly Property Row(ByVal iIndex As Integer) As TORVEDOR_ListItem
        Get
            Return cRows(iIndex)
        End Get
    End Property
    Public ReadOnly Property Item(ByVal sID As String) As TORVEDOR_ListItem
        Get
            Return cRows(sID)
        End Get
    End Property
    Public Sub ClearAll()
        ' The loop bound is fixed at the starting count, and each pass removes whatever is first.
        ' Four items take four passes, ending empty.
        For i As Integer = 1 To cRows.Count
            cRows.Remove(1)
        Next
    End Sub
    ''' <summary>
    ''' Exposing GetEnumerator is what lets For Each run over the list.
    ''' </summary>
    Public Function GetEnumerator() As System.Collections.IEnumerator
        Return cRows.GetEnumerator
    End Function
End Class


''' <summary>
''' Shows one column of a DataRow as its text, so a list control can hold the whole row.
''' ToStringIndex 0 picks the first column.
''' </summary>
Public Class TORVEDOR_ListDataRow
    Private rowRow As System.Data.DataRow
    Private iToStringIndex As Integer = 0
    Public Property Row() As System.Data.DataRow
        Get
            Return rowRow
        End Get
        Set(ByVal Value As System.Data.DataRow)
            rowRow = Value
        End Set
    End Property
    Public Property ToStringIndex() As Integer
        Get
            Return iToStringIndex
        End Get
        Set(ByVal Value As Integer)
            iToStringIndex = Value
        End Set
    End Property
    Public Overrides Function ToString() As String
        ' Throws if Row was never set. A DBNull column value displays as an empty string.
        Return rowRow(iToStringIndex).ToString
    End Function
End Class


Public Class TORVEDOR_ListDesign
        Private cRows As New Collection
        Public Sub Add(ByVal oRow As TORVEDOR_TablesDocumentsRow)
            ' Keyed by Design_ID, so two rows with the same design ID cannot both be added.
            cRows.Add(oRow, oRow.Design_ID)
        End Sub
        Public Sub Remove(ByVal sDesignID As String)
            cRows.Remove(sDesignID)
        End Sub
        Public ReadOnly Property ContainsID(ByVal sDesignID As String) As Boolean
            Get
                Dim bContains As Boolean = False
                Dim Row As TORVEDOR_TablesDocumentsRow
                For Each Row In cRows
                    ' Comparison ignores case through ToUpper on both sides. The loop keeps going
                    ' after a match, so the cost is always one full pass.
                    If Row.Design_ID.ToUpper = sDesignID.ToUpper Then bContains = True
                Next
                Return bContains
            End Get
        End Property
        Public ReadOnly Property Count() As Integer
            Get
                Return cRows.Count
            End Get
        End Property
        Public ReadOnly Property Row(ByVal iIndex As Integer) As TORVEDOR_TablesDocumentsRow
            Get
                Return cRows(iIndex)
            End Get
        End Property
        Public ReadOnly Property Item(ByVal sDesignID As String) As TORVEDOR_TablesDocumentsRow
            Get
                Return cRows(sDesignID)
            End Get
        End Property
        Public Sub ClearAll()
            For i As Integer = 1 To cRows.Count
                cRows.Remove(1)
            Next
        End Sub
        Public Function GetEnumerator() As System.Collections.IEnumerator
            Return cRows.GetEnumerator
        End Function
    End Class


Public Class TORVEDOR_ListItem
    Private sDisplayName As String = ""
    Private sID As String = ""
    Public Overrides Function toString() As String
        Return sDisplayName
    End Function
    Public Property DisplayName() As String
        Get
            Return sDisplayName
        End Get
        Set(ByVal Value As String)
            sDisplayName = Value
        End Set
    End Property
    Public Property ID() As String
        Get
            Return sID
        End Get
        Set(ByVal Value As String)
            sID = Value
        End Set
    End Property
End Class

Public Class TORVEDOR_ListParentFolders
    Private dtDataTable As New DataTable
    Private DB As New TORVEDOR_Functions_DB
    Friend Property DataTable() As DataTable
        Get
            Return dtDataTable
        End Get
        Set(ByVal Value As DataTable)
            dtDataTable = Value
        End Set
    End Property

    Public ReadOnly Property Count() As Integer
        Get
            ' Reports 0 for a missing table, but Row has no such check.
            If IsNothing(dtDataTable) Then
                Return 0
            Else
                Return dtDataTable.Rows.Count
            End If
        End Get
    End Property
    Public ReadOnly Property Row(ByVal iIndex As Integer) As PelnoRa.DORVODOR_FolderStructure_Row
        Get
            ' GetRow(index)
            Dim oRow As New PelnoRa.DORVODOR_FolderStructure_Row
            ' Index is 1-based and shifted to the table's 0-based rows. With 3 rows, Row(3) reads
            ' Rows(2), while Row(4) returns an empty new row instead of throwing.
            If iIndex <= dtDataTable.Rows.Count Then
                oRow = New PelnoRa.DORVODOR_FolderStructure_Row
                oRow.ChildFolderDisplayName = DB.GetStringFieldFromRow(dtDataTable.Rows(iIndex - 1), "ChildFolderDisplayName")
                oRow.ChildFolderID = DB.GetStringFieldFromRow(dtDataTable.Rows(iIndex - 1), "ChildFolderID")
                oRow.FolderDisplayName = DB.GetStringFieldFromRow(dtDataTable.Rows(iIndex - 1), "FolderDisplayName")
                oRow.FolderID = DB.GetStringFieldFromRow(dtDataTable.Rows(iIndex - 1), "FolderID")
                oRow.ParentFolderDisplayName = DB.GetStringFieldFromRow(dtDataTable.Rows(iIndex - 1), "ParentFolderDisplayName")
                oRow.ParentFolderId = DB.GetStringFieldFromRow(dtDataTable.Rows(iIndex - 1), "ParentFolderId")
                Return oRow
            End If
            Return oRow
        End Get
    End Property

End Class

Public Class TORVEDOR_ListString
    Private cRows As New Collection
    Public Sub Add(ByVal sListItem As String)
        ' The string is its own key, so adding the same string twice throws.
        cRows.Add(sListItem, sListItem)
    End Sub
    Public Sub Remove(ByVal sListItem As String)
        cRows.Remove(sListItem)
    End Sub
    Public Function Contains(ByVal sListItem As String) As Boolean
        For Each sItem As String In cRows
            ' Matches ignoring case by upper-casing both sides, returning at the first hit.
            If sItem.ToUpper = sListItem.ToUpper Then
                Return True
            End If
        Next
        Return False
    End Function
    Public ReadOnly Property Count() As Integer
        Get
            Return cRows.Count
        End Get
    End Property
    Public ReadOnly Property Row(ByVal iIndex As Integer) As String
        Get
            ' Positions are 1-based, and the stored value is converted with CStr.
            Return CStr(cRows(iIndex))
        End Get
    End Property
    Public Sub ClearAll()
        For x As Integer = 1 To cRows.Count
            cRows.Remove(1)
        Next
    End Sub
    Public Function GetEnumerator() As System.Collections.IEnumerator
        Return cRows.GetEnumerator
    End Function
End Class

''' <summary>Smart Item Class for TORVEDOR Controls
'''Designed to maintain a piece of data along 
'''with a string to be dislayed in the control.
'''</summary>
Public Class TORVEDOR_SmartItem

    Dim mstrToString As String
    Dim mobjObject As Object

    ''' <summary>
    ''' Both values are fixed at construction, with no setters. A control shows the given text while
    ''' GetObject hands back the attached data.
    ''' </summary>
    Public Sub New(ByVal vObject As Object, ByVal vToString As String)
        mobjObject = vObject
        mstrToString = vToString
    End Sub

    Public ReadOnly Property GetObject() As Object
        Get
            Return mobjObject
        End Get
    End Property

    Public Overrides Function ToString() As String
        Return mstrToString
    End Function

End Class
