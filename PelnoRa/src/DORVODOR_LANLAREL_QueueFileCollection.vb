<Serializable()> _
Public Class DORVODOR_LANLAREL_QueueFileCollection
    Inherits ReadOnlyCollectionBase

#Region " Functions "

    ''' <summary>
    ''' Add does not check for an existing VaultFileName, and Item returns only the first match.
    ''' Call Contains first to avoid duplicates.
    ''' </summary>
    Public Sub Add(ByVal sFileHash As String, ByVal lFileSize As Long, ByVal sOriginalFileName As String, ByVal sVaultFileName As String)
        Dim oFile As New DORVODOR_LANLAREL_QueueFile

        oFile.FileHash = sFileHash
        oFile.FileSize = lFileSize
        oFile.OriginalFileName = sOriginalFileName
        oFile.VaultFileName = sVaultFileName

        'Add the file object to the list
        InnerList.Add(oFile)
    End Sub

    Public Sub Remove(ByVal oRow As DORVODOR_LANLAREL_QueueFile)
        'Remove the object from the list
        InnerList.Remove(oRow)
    End Sub

    Public Sub Remove(ByVal iIndex As Integer)
        'Remove the object from the list
        InnerList.RemoveAt(iIndex)
    End Sub

#End Region

#Region " Properties "

    ''' <summary>
    ''' This is the default property, so coll("name") returns a Boolean, not a file. Use Item to
    ''' get the file itself.
    ''' </summary>
    Default Public ReadOnly Property Contains(ByVal sVaultFileName As String) As Boolean
        Get
            'Return whether a file with the specified vault file name is in the list
            Dim oFile As DORVODOR_LANLAREL_QueueFile
            For Each oFile In InnerList
                If oFile.VaultFileName.ToUpper = sVaultFileName.ToUpper Then
                    Return True
                End If
            Next

            'Return False
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Counts from 1, while Remove(Integer) counts from 0.
    ''' </summary>
    Public ReadOnly Property Row(ByVal iIndex As Integer) As DORVODOR_LANLAREL_QueueFile
        Get
            'Returned the object stored in the specified index
            Return CType(InnerList(iIndex - 1), DORVODOR_LANLAREL_QueueFile)
        End Get
    End Property

    ''' <summary>
    ''' A miss returns a new empty file, never Nothing. A Nothing name throws
    ''' NullReferenceException.
    ''' </summary>
    Public ReadOnly Property Item(ByVal sVaultFileName As String) As DORVODOR_LANLAREL_QueueFile
        Get
            'Returned the object stored in the specified id
            Dim oFile As DORVODOR_LANLAREL_QueueFile
            For Each oFile In InnerList
                If oFile.VaultFileName.ToUpper = sVaultFileName.ToUpper Then
                    Return oFile
                End If
            Next

            'Return New FileInfo Row
            Return New DORVODOR_LANLAREL_QueueFile
        End Get
    End Property

#End Region

#Region " Sub "

    Public Sub ClearAll()
        InnerList.Clear()
    End Sub

#End Region

End Class
