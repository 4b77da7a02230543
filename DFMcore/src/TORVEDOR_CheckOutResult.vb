''' <summary>
''' What TORVEDOR_Remote.CheckOut hands back: the item checked out, the cached file downloaded into
''' the temp folder, and the new design ID and status that the checked-out version takes.
''' FormCancelled is True when the user closed the dialog without a choice.
''' </summary>
Public Class TORVEDOR_CheckOutResult
    Private bFormCancelled As Boolean = False
    Private oItem As PelnoRa.DORVODOR_LANLAREL_FolderItem3
    Private sCachedFile As String = ""
    Private sNewDesignID As String = ""
    Private sNewUnderChangeStatus As String = ""
    Private iSequenceNumber As Integer = 0

    Public Property FormCancelled() As Boolean
        Get
            Return bFormCancelled
        End Get
        Set(ByVal Value As Boolean)
            bFormCancelled = Value
        End Set
    End Property
    Public Property Item() As PelnoRa.DORVODOR_LANLAREL_FolderItem3
        Get
            Return oItem
        End Get
        Set(ByVal Value As PelnoRa.DORVODOR_LANLAREL_FolderItem3)
            oItem = Value
        End Set
    End Property
    Public Property CachedFile() As String
        Get
            Return sCachedFile
        End Get
        Set(ByVal Value As String)
            sCachedFile = Value
        End Set
    End Property
    Public Property NewDesignID() As String
        Get
            Return sNewDesignID
        End Get
        Set(ByVal Value As String)
            sNewDesignID = Value
        End Set
    End Property
    Public Property NewUnderChangeStatus() As String
        Get
            Return sNewUnderChangeStatus
        End Get
        Set(ByVal Value As String)
            sNewUnderChangeStatus = Value
        End Set
    End Property
    Public Property SequenceNumber() As Integer
        Get
            Return iSequenceNumber
        End Get
        Set(ByVal Value As Integer)
            iSequenceNumber = Value
        End Set
    End Property
End Class
