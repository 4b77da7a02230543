''' <summary>
''' One file waiting for upload. DORVODOR_LANLAREL_QueueFileCollection finds entries by VaultFileName,
''' ignoring case.
''' </summary>
<Serializable()> _
Public Class DORVODOR_LANLAREL_QueueFile

#Region " Class Level Declarations "

''' <summary>
''' ToString shows this name; the collection never searches on it.
''' </summary>
Private sOriginalFileName As String = ""
''' <summary>
''' This is the key for the collection's Contains and Item lookups. Both searches call ToUpper on
''' it, so a Nothing value here makes them throw NullReferenceException when they reach this entry.
''' </summary>
Private sVaultFileName As String = ""
Private sFileHash As String = ""
''' <summary>
''' The size is a Long, so files past the Integer range fit; it starts at 0 until set.
''' </summary>
Private lFileSize As Long = 0

#End Region

#Region " Properties "

Public Property OriginalFileName() As String
    Get
        Return sOriginalFileName
    End Get
    Set(ByVal Value As String)
        sOriginalFileName = Value
    End Set
End Property

Public Property VaultFileName() As String
    Get
        Return sVaultFileName
    End Get
    Set(ByVal Value As String)
        sVaultFileName = Value
    End Set
End Property

Public Property FileHash() As String
    Get
        Return sFileHash
    End Get
    Set(ByVal Value As String)
        sFileHash = Value
    End Set
End Property

Public Property FileSize() As Long
    Get
        Return lFileSize
    End Get
    Set(ByVal Value As Long)
        lFileSize = Value
    End Set
End Property

#End Region

#Region " Functions "

Public Overrides Function ToString() As String
    'Override the tostring method. This will return the Original FileName
    Return OriginalFileName
End Function

#End Region

End Class
