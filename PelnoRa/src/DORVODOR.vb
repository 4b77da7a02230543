' Plain data classes for a manifest: format entries with their attribute lists, sheet file lists,
' cross-reference rows, two server lists, and a file descriptor. The collections come in two
' styles. Classes derived from ReadOnlyCollectionBase keep rows in InnerList, index them from 1
' through Row, and look up by ID ignoring case, returning a detached blank row on a miss. Classes
' wrapping a VB Collection key each row by one of its own fields, so a duplicate key or a missing
' key throws. DORVODOR_FileInfo does all its file reading inside the FullPath setter, and its
' other properties only report what that setter stored.
Imports System.IO

#Region "***** DORVODOR_MANIFEST_ADDFORMAT *****"
Public Class DORVODOR_Manifest_AddFormat

    ''' <summary>
    ''' Created with the entry, so each format owns its own attribute list and it is never Nothing
    ''' unless a caller replaces it.
    ''' </summary>
    Public Attributes As New DORVODOR_Manifest_Attributes
    Dim sDisplayName As String = ""
    Dim sFileName As String = ""
    Dim sFormatType As String = ""
    Dim bClearThumbnail As Boolean = False
    Dim bClearDesignID As Boolean = False
    Dim bSetDefaultElectronic As Boolean = False
    Dim bSetDefaultMarkUp As Boolean = False
    Dim bSetDefaultViewable As Boolean = False
    Dim bSetDefaultPrintable As Boolean = False

    Public Property DisplayName() As String
        Get
            Return (sDisplayName)
        End Get

        Set(ByVal Value As String)
            sDisplayName = Value
        End Set
    End Property

    Public Property FileName() As String
        Get
            Return (sFileName)
        End Get

        Set(ByVal Value As String)
            sFileName = Value
        End Set
    End Property

    Public Property FormatType() As String
        Get
            Return (sFormatType)
        End Get

        Set(ByVal Value As String)
            sFormatType = Value
        End Set
    End Property

    Public Property ClearThumbnail() As Boolean
        Get
            Return (bClearThumbnail)
        End Get

        Set(ByVal Value As Boolean)
            bClearThumbnail = Value
        End Set
    End Property

    Public Property ClearDesignID() As Boolean
        Get
            Return (bClearDesignID)
        End Get

        Set(ByVal Value As Boolean)
            bClearDesignID = Value
        End Set
    End Property

    Public Property SetDefaultElectronic() As Boolean
        Get
            Return (bSetDefaultElectronic)
        End Get

        Set(ByVal Value As Boolean)
            bSetDefaultElectronic = Value
        End Set
    End Property

    Public Property SetDefaultMarkUp() As Boolean
        Get
            Return (bSetDefaultMarkUp)
        End Get

        Set(ByVal Value As Boolean)
            bSetDefaultMarkUp = Value
        End Set
    End Property

    Public Property SetDefaultViewable() As Boolean
        Get
            Return (bSetDefaultViewable)
        End Get

        Set(ByVal Value As Boolean)
            bSetDefaultViewable = Value
        End Set
    End Property

    Public Property SetDefaultPrintable() As Boolean
        Get
            Return (bSetDefaultPrintable)
        End Get

        Set(ByVal Value As Boolean)
            bSetDefaultPrintable = Value
        End Set
    End Property

    ''' <summary>
    ''' List and combo controls that show objects through ToString display the DisplayName, or an
    ''' empty string while it is unset.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return DisplayName
    End Function

End Class
#End Region

#Region "***** DORVODOR_MANIFEST_ATTRIBUTES *****"
''' <summary>
''' Duplicate IDs are not rejected by Add, and the lookups below stop at the first row whose ID
''' matches.
''' </summary>
<Serializable()> Public Class DORVODOR_Manifest_Attributes
    Inherits System.Collections.ReadOnlyCollectionBase

    Public Sub New()
    End Sub

    Public Sub Add(ByVal oRow As DORVODOR_Manifest_Attributes_Row)
        InnerList.Add(oRow)
    End Sub

    'I need to be case-insensitive
    Default Public ReadOnly Property Contains(ByVal sAttributeID As String) As Boolean
        Get
            Dim oRow As DORVODOR_Manifest_Attributes_Row

            For Each oRow In InnerList
                If oRow.ID.ToUpper = sAttributeID.ToUpper Then
                    Return (True)
                End If
            Next
            Return (False)
        End Get
    End Property

    ''' <summary>
    ''' Removes the same row object by reference equality, because the row class does not override
    ''' Equals. Passing a row that is not in the list does nothing.
    ''' </summary>
    Public Sub Remove(ByVal oRow As DORVODOR_Manifest_Attributes_Row)
        InnerList.Remove(oRow)
    End Sub
    ''' <summary>
    ''' The index goes straight to RemoveAt and so counts from 0. Row below counts from 1, so
    ''' Remove(1) drops the second row that Row(2) would return.
    ''' </summary>
    Public Sub Remove(ByVal iIndex As Integer)
        InnerList.RemoveAt(iIndex)
    End Sub

    ''' <summary>
    ''' Counts from 1: Row(1) reads InnerList(0), and Row(0) or Row(Count + 1) throws
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Public ReadOnly Property Row(ByVal iIndex As Integer) As DORVODOR_Manifest_Attributes_Row
        Get
            Return (CType(InnerList.Item(iIndex - 1), DORVODOR_Manifest_Attributes_Row))
        End Get
    End Property

    ''' <summary>
    ''' On a miss this returns a new row that is not in the list, with every field "". Writing to it
    ''' changes nothing stored, so test Contains first or check the returned ID for "".
    ''' </summary>
    Public ReadOnly Property Item(ByVal sAttributeID As String) As DORVODOR_Manifest_Attributes_Row
        Get
            Dim oRow As DORVODOR_Manifest_Attributes_Row

            For Each oRow In InnerList
                If oRow.ID.ToUpper = sAttributeID.ToUpper Then
                    Return (oRow)
                End If
            Next
            Return New DORVODOR_Manifest_Attributes_Row  'return an "empty" row, no hits

        End Get
    End Property

    Public Sub ClearAll()
        InnerList.Clear()
    End Sub
End Class

''' <summary>
''' ID is the key that the case-insensitive lookups in DORVODOR_Manifest_Attributes match against.
''' </summary>
<Serializable()> Public Class DORVODOR_Manifest_Attributes_Row
    Dim sID As String = ""
    Dim sDisplayName As String = ""
    Dim sValue As String = ""

    Property ID() As String
        Get
            Return (sID)
        End Get
        Set(ByVal Value As String)
            sID = Value
        End Set
    End Property
    Property DisplayName() As String
        Get
            Return (sDisplayName)
        End Get
        Set(ByVal Value As String)
            sDisplayName = Value
        End Set
    End Property
    Property Value() As String
        Get
            Return (sValue)
        End Get
        Set(ByVal Value As String)
            sValue = Value
        End Set
    End Property
End Class
#End Region

#Region "***** DORVODOR_MANIFEST_FILELISTS *****"
Public Class DORVODOR_Manifest_FileLists
    ''' <summary>
    ''' A VB Collection counts its positions from 1 and stores each row under a string key.
    ''' </summary>
    Dim cRows As New Collection


    ''' <summary>
    ''' The row is keyed by its Sheet_Number at the moment of adding. A second row with the same
    ''' sheet number throws ArgumentException. Changing Sheet_Number afterwards does not re-key the
    ''' row, so Item and Remove still need the old number.
    ''' </summary>
    Public Sub Add(ByVal oRow As DORVODOR_Manifest_FileLists_Row)
        cRows.Add(oRow, oRow.Sheet_Number)
    End Sub
    ''' <summary>
    ''' Removes by key, and throws ArgumentException if no row was added under that sheet number.
    ''' </summary>
    Public Sub Remove(ByVal sSheetNumber As String)
        cRows.Remove(sSheetNumber)
    End Sub
    Public ReadOnly Property Count() As Integer
        Get
            Return (cRows.Count)
        End Get
    End Property
    ''' <summary>
    ''' Positional access counts from 1, in insertion order, because the underlying Collection does.
    ''' </summary>
    Default Public ReadOnly Property Row(ByVal iIndex As Integer) As DORVODOR_Manifest_FileLists_Row
        Get
            Return (CType(cRows.Item(iIndex), DORVODOR_Manifest_FileLists_Row))
        End Get
    End Property
    ''' <summary>
    ''' Looks up by the key given at Add time and throws ArgumentException on a miss instead of
    ''' returning a blank row.
    ''' </summary>
    Public ReadOnly Property Item(ByVal sSheetNumber As String) As DORVODOR_Manifest_FileLists_Row
        Get
            Return (CType(cRows.Item(sSheetNumber), DORVODOR_Manifest_FileLists_Row))
        End Get
    End Property
    ''' <summary>
    ''' Count is read once when the loop starts, and each removal shifts the remaining rows down one
    ''' place, so position 1 always holds the next row. For three rows the loop runs three times,
    ''' removing the original first, second and third. Removing at i would skip rows: after
    ''' Remove(1) and Remove(2), position 3 no longer exists.
    ''' </summary>
    Public Sub ClearAll()
        Dim i As Integer
        For i = 1 To cRows.Count             'Dont ask why the remove(1) all time instead of cRows.Remove(i)  -- no time to explain
            cRows.Remove(1)
        Next i
    End Sub
    ''' <summary>
    ''' Exposing GetEnumerator lets For Each walk the rows directly, in insertion order.
    ''' </summary>
    Public Function GetEnumerator() As System.Collections.IEnumerator
        Return (cRows.GetEnumerator())
    End Function
End Class

''' <summary>
''' Sheet_Number doubles as the row's key in DORVODOR_Manifest_FileLists once the row is added.
''' </summary>
Public Class DORVODOR_Manifest_FileLists_Row
    Dim sFileName As String = ""
    Dim sSheetNumber As String = ""
    Dim sSheetDescription As String = ""

    Property FileName() As String
        Get
            Return (sFileName)
        End Get
        Set(ByVal Value As String)
            sFileName = Value
        End Set
    End Property
    Property Sheet_Number() As String
        Get
            Return (sSheetNumber)
        End Get
        Set(ByVal Value As String)
            sSheetNumber = Value
        End Set
    End Property
    Property Sheet_Description() As String
        Get
            Return (sSheetDescription)
        End Get
        Set(ByVal Value As String)
            sSheetDescription = Value
        End Set
    End Property
End Class
#End Region

#Region "***** DORVODOR_MANIFEST_XREFS *****"
''' <summary>
''' Works the same way as the file list, but each row is keyed by xRefItemID, so two rows cannot
''' share an item ID.
''' </summary>
Public Class DORVODOR_Manifest_xRefs
    Dim cRows As New Collection

    ''' <summary>
    ''' The key is taken from xRefItemID at the moment of adding. A duplicate throws, and later
    ''' edits to that property do not re-key the row.
    ''' </summary>
    Public Sub Add(ByVal oRow As DORVODOR_Manifest_xRefs_Row)
        cRows.Add(oRow, oRow.xRefItemID)
    End Sub
    Public Sub Remove(ByVal xRefItemID As String)
        cRows.Remove(xRefItemID)
    End Sub
    Public ReadOnly Property Count() As Integer
        Get
            Return (cRows.Count)
        End Get
    End Property
    Default Public ReadOnly Property Row(ByVal iIndex As Integer) As DORVODOR_Manifest_xRefs_Row
        Get
            Return (CType(cRows.Item(iIndex), DORVODOR_Manifest_xRefs_Row))
        End Get
    End Property
    Public ReadOnly Property Item(ByVal xRefItemID As String) As DORVODOR_Manifest_xRefs_Row
        Get
            Return (CType(cRows.Item(xRefItemID), DORVODOR_Manifest_xRefs_Row))
        End Get
    End Property
    ''' <summary>
    ''' Same pattern as the file list: the loop bound is fixed at the starting count, and the front
    ''' row is removed each time because the rest shift down.
    ''' </summary>
    Public Sub ClearAll()
        Dim i As Integer
        For i = 1 To cRows.Count             'Dont ask why the remove(1) all time instead of cRows.Remove(i)  -- no time to explain
            cRows.Remove(1)
        Next i
    End Sub
    Public Function GetEnumerator() As System.Collections.IEnumerator
        Return (cRows.GetEnumerator())
    End Function
End Class

Public Class DORVODOR_Manifest_xRefs_Row
    Dim sParentFormatID As String = ""
    Dim sParentItemID As String = ""
    Dim sxRefFormatID As String = ""
    Dim sxRefItemID As String = ""
    Dim sxRefProductID As String = ""
    ''' <summary>
    ''' Every file detail is kept as a string, including the size, so no numeric range is enforced
    ''' here.
    ''' </summary>
    Dim sClientFileHash As String = ""
    Dim sClientFileName As String = ""
    Dim sClientFileSize As String = ""

    Property ParentFormatID() As String
        Get
            Return (sParentFormatID)
        End Get
        Set(ByVal Value As String)
            sParentFormatID = Value
        End Set
    End Property
    Property ParentItemID() As String
        Get
            Return (sParentItemID)
        End Get
        Set(ByVal Value As String)
            sParentItemID = Value
        End Set
    End Property
    Property xRefFormatID() As String
        Get
            Return (sxRefFormatID)
        End Get
        Set(ByVal Value As String)
            sxRefFormatID = Value
        End Set
    End Property
    Property xRefItemID() As String
        Get
            Return (sxRefItemID)
        End Get
        Set(ByVal Value As String)
            sxRefItemID = Value
        End Set
    End Property
    Property xRefProductID() As String
        Get
            Return (sxRefProductID)
        End Get
        Set(ByVal Value As String)
            sxRefProductID = Value
        End Set
    End Property
    Property ClientFileHash() As String
        Get
            Return (sClientFileHash)
        End Get
        Set(ByVal Value As String)
            sClientFileHash = Value
        End Set
    End Property
    Property ClientFileName() As String
        Get
            Return (sClientFileName)
        End Get
        Set(ByVal Value As String)
            sClientFileName = Value
        End Set
    End Property
    Property ClientFileSize() As String
        Get
            Return (sClientFileSize)
        End Get
        Set(ByVal Value As String)
            sClientFileSize = Value
        End Set
    End Property
End Class
#End Region

#Region "***** DORVODOR_LANLAREL_SERVERS *****"
''' <summary>
''' The same list pattern as the attribute collection, keyed by LANLAREL_ID for lookups.
''' </summary>
<Serializable()> Public Class DORVODOR_LANLAREL_Servers  'DORVODOR_LANLAREL_Servers.xml
    Inherits System.Collections.ReadOnlyCollectionBase

    Public Sub New()
    End Sub

    Public Sub Add(ByVal oRow As DORVODOR_LANLAREL_Servers_Row)
        InnerList.Add(oRow)
    End Sub

    Public Sub Remove(ByVal oRow As DORVODOR_LANLAREL_Servers_Row)
        InnerList.Remove(oRow)
    End Sub
    ''' <summary>
    ''' Counts from 0 through RemoveAt, unlike the Row indexer, which counts from 1.
    ''' </summary>
    Public Sub Remove(ByVal iIndex As Integer)
        InnerList.RemoveAt(iIndex)
    End Sub

    ''' <summary>
    ''' Default indexer counting from 1: servers(1) is the first server added.
    ''' </summary>
    Default Public ReadOnly Property Row(ByVal iIndex As Integer) As DORVODOR_LANLAREL_Servers_Row
        Get
            Return (CType(InnerList.Item(iIndex - 1), DORVODOR_LANLAREL_Servers_Row))
        End Get
    End Property

    ''' <summary>
    ''' The lookup ignores case and returns the first match. On a miss it returns a detached row
    ''' whose LANLAREL_ID is "".
    ''' </summary>
    Public ReadOnly Property Item(ByVal LANLAREL_ID As String) As DORVODOR_LANLAREL_Servers_Row
        Get
            ' The comparison upper-cases both sides, so a Nothing argument or a row with a Nothing
            ' ID throws.
            Dim oRow As DORVODOR_LANLAREL_Servers_Row

            For Each oRow In InnerList
                If oRow.LANLAREL_ID.ToUpper = LANLAREL_ID.ToUpper Then
                    Return (oRow)
                End If
            Next
            Return (CType(New DORVODOR_LANLAREL_Servers_Row, DORVODOR_LANLAREL_Servers_Row))  'return an "empty" row, no hits
        End Get
    End Property

    Public Sub ClearAll()
        InnerList.Clear()
    End Sub
End Class

<Serializable()> Public Class DORVODOR_LANLAREL_Servers_Row
    Dim sLANLAREL_ID As String = ""
    Dim sLANLAREL_Viewer_URL As String = ""
    Dim sDisplay_Name As String = ""
    Dim sMap_ID As String = ""

    Property LANLAREL_ID() As String
        Get
            Return (sLANLAREL_ID)
        End Get
        Set(ByVal Value As String)
            sLANLAREL_ID = Value
        End Set
    End Property
    Property LANLAREL_Viewer_URL() As String
        Get
            Return (sLANLAREL_Viewer_URL)
        End Get
        Set(ByVal Value As String)
            sLANLAREL_Viewer_URL = Value
        End Set
    End Property
    Property Display_Name() As String
        Get
            Return (sDisplay_Name)
        End Get
        Set(ByVal Value As String)
            sDisplay_Name = Value
        End Set
    End Property
    Property Map_ID() As String
        Get
            Return (sMap_ID)
        End Get
        Set(ByVal Value As String)
            sMap_ID = Value
        End Set
    End Property

    ''' <summary>
    ''' Lets server pickers that display items through ToString show the Display_Name.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Display_Name
    End Function
End Class
#End Region

#Region "***** DORVODOR_SERVERS *****"
<Serializable()> Public Class DORVODOR_Servers  'DORVODOR_Servers.xml
    Inherits System.Collections.ReadOnlyCollectionBase

    Public Sub New()
    End Sub

    Public Sub Add(ByVal oRow As DORVODOR_Servers_Row)
        InnerList.Add(oRow)
    End Sub

    Public Sub Remove(ByVal oRow As DORVODOR_Servers_Row)
        InnerList.Remove(oRow)
    End Sub
    ''' <summary>
    ''' Counts from 0 through RemoveAt, while Row counts from 1.
    ''' </summary>
    Public Sub Remove(ByVal iIndex As Integer)
        InnerList.RemoveAt(iIndex)
    End Sub

    ''' <summary>
    ''' Default indexer counting from 1, the same as the LANLAREL list.
    ''' </summary>
    Default Public ReadOnly Property Row(ByVal iIndex As Integer) As DORVODOR_Servers_Row
        Get
            Return (CType(InnerList.Item(iIndex - 1), DORVODOR_Servers_Row))
        End Get
    End Property

    ''' <summary>
    ''' The lookup ignores case and returns the first match. On a miss it returns a detached row
    ''' whose DORVODOR_ID is "".
    ''' </summary>
    Public ReadOnly Property Item(ByVal DORVODOR_ID As String) As DORVODOR_Servers_Row
        Get
            ' Same case-insensitive first-match scan as the LANLAREL list, and it also throws on a
            ' Nothing ID.
            Dim oRow As DORVODOR_Servers_Row

            For Each oRow In InnerList
                If oRow.DORVODOR_ID.ToUpper = DORVODOR_ID.ToUpper Then
                    Return (oRow)
                End If
            Next
            Return (CType(New DORVODOR_Servers_Row, DORVODOR_Servers_Row))  'return an "empty" row, no hits
        End Get
    End Property

    Public Sub ClearAll()
        InnerList.Clear()
    End Sub

End Class

<Serializable()> Public Class DORVODOR_Servers_Row
    Dim sDORVODOR_ID As String = ""
    Dim sDisplay_Name As String = ""
    Dim sDORVODOR_URL As String = ""
    Dim sUserName As String = ""
    Dim sUserPassword As String = ""

    Property DORVODOR_ID() As String
        Get
            Return (sDORVODOR_ID)
        End Get
        Set(ByVal Value As String)
            sDORVODOR_ID = Value
        End Set
    End Property
    Property Display_Name() As String
        Get
            Return (sDisplay_Name)
        End Get
        Set(ByVal Value As String)
            sDisplay_Name = Value
        End Set
    End Property
    Property DORVODOR_URL() As String
        Get
            Return (sDORVODOR_URL)
        End Get
        Set(ByVal Value As String)
            sDORVODOR_URL = Value
        End Set
    End Property
    Property UserName() As String
        Get
            Return (sUserName)
        End Get
        Set(ByVal Value As String)
            sUserName = Value
        End Set
    End Property
    Property UserPassword() As String
        Get
            Return (sUserPassword)
        End Get
        Set(ByVal Value As String)
            sUserPassword = Value
        End Set
    End Property
    Public Overrides Function ToString() As String
        Return Display_Name
    End Function
End Class
#End Region

#Region "***** DORVODOR_FILEINFO *****"
''' <summary>
''' The fields start as Nothing, so FullPath, FileName and FileHash return Nothing until FullPath is
''' first assigned, and 0 is returned for the size.
''' </summary>
<Serializable()> Public Class DORVODOR_FileInfo
    Dim sFullPath As String
    Dim sFileName As String
    Dim sFileHash As String
    Dim lFileSize As Long

    ''' <summary>
    ''' Writes each byte as a decimal number followed by a space, then trims the final space. For
    ''' example, bytes 10, 255 and 0 become "10 255 0", not hex. A SHA-1 digest is 20 bytes, so the
    ''' result holds 20 numbers separated by single spaces.
    ''' </summary>
    Private Function ByteHashToString(ByVal bytHash() As Byte) As String
        Dim sResult As System.Text.StringBuilder
        Dim bytByte As Byte

        Try
            ' The capacity is only a starting size, and the builder grows as the numbers and
            ' spaces are appended.
            sResult = New System.Text.StringBuilder(bytHash.Length)

            For Each bytByte In bytHash
                sResult.Append(bytByte.ToString + " ")
            Next

            Return sResult.ToString().Trim
        Finally
            sResult = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Opens the file read-only and hashes the whole stream with SHA-1. Exceptions from opening or
    ''' reading, such as a missing or locked file, reach the caller, but the Finally block still
    ''' closes the stream and clears the hasher.
    ''' </summary>
    Private Function GetFileHash(ByVal vstrFileInfo As String) As String
        Dim stmFile As Stream = Nothing
        Dim SHA1 As System.Security.Cryptography.SHA1Managed = Nothing

        Try
            SHA1 = New System.Security.Cryptography.SHA1Managed
            ' FileMode.Open requires the file to exist already, and it throws
            ' FileNotFoundException rather than creating an empty file.
            stmFile = File.Open(vstrFileInfo, FileMode.Open, FileAccess.Read)

            'Return the string that is created...
            Return (ByteHashToString(SHA1.ComputeHash(stmFile)))
        Finally
            If stmFile IsNot Nothing Then
                stmFile.Close()
            End If

            stmFile = Nothing

            If SHA1 IsNot Nothing Then
                SHA1.Clear()
            End If

            SHA1 = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Returns FileInfo.Length in bytes. Reading Length throws FileNotFoundException if the path
    ''' does not exist.
    ''' </summary>
    Private Function GetFileSize(ByVal vstrFileInfo As String) As Long
        Dim tmpFile As FileInfo

        tmpFile = New FileInfo(vstrFileInfo)
        GetFileSize = tmpFile.Length

        tmpFile = Nothing
    End Function

    Public Property FullPath() As String
        Get
            Return (sFullPath)
        End Get

        Set(ByVal Value As String)
            ' File.Exists returns False for a missing file, a directory, an empty string, Nothing,
            ' or a path the process cannot check. Any of these resets all four fields, so a bad
            ' path gives "" and 0 rather than an exception.
            If Not File.Exists(Value) Then
                sFullPath = ""
                sFileName = ""
                sFileHash = ""
                lFileSize = 0
            Else
                sFullPath = Value

                ' Name and size are stored before the hash is computed. If hashing then throws,
                ' for example because the file was removed or locked after the Exists check,
                ' FullPath, FileName and FileSize already hold the new values while FileHash keeps
                ' its previous one.
                Dim tmpFileInfo As New FileInfo(sFullPath)
                sFileName = tmpFileInfo.Name
                lFileSize = tmpFileInfo.Length
                ' Reads the entire file, so assigning FullPath takes time proportional to the
                ' file's size.
                sFileHash = Me.GetFileHash(sFullPath)
                tmpFileInfo = Nothing
            End If
        End Set
    End Property

    ''' <summary>
    ''' Name with extension and without the folder, as FileInfo.Name gives it, or "" after a path
    ''' that failed the existence check.
    ''' </summary>
    Public ReadOnly Property FileName() As String
        Get
            Return (sFileName)
        End Get
    End Property

    ''' <summary>
    ''' The space-separated decimal digest built by ByteHashToString, or "" after a failed path.
    ''' </summary>
    Public ReadOnly Property FileHash() As String
        Get
            Return (sFileHash)
        End Get
    End Property

    ''' <summary>
    ''' Byte length captured when FullPath was set. It does not track later changes to the file on
    ''' disk.
    ''' </summary>
    Public ReadOnly Property FileSize() As Long
        Get
            Return (lFileSize)
        End Get
    End Property
End Class
#End Region
