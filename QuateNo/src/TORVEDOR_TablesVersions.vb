''' <summary>
''' Version details of the design. Design_ID is copied in when TORVEDOR_Tables.Parent is set.
''' </summary>
Public Class TORVEDOR_TablesVersions
    Private sDesignID_Root As String
    Private sDesignID As String = ""
    Private sTORVEDORVersion As String = ""
    Private sDesignIndexSchemaVersion As String = ""
    Private sDesignSchemaVersion As String = ""
    Friend Property Design_ID_Root() As String
        Get
            Return sDesignID_Root
        End Get
        Set(ByVal Value As String)
            sDesignID_Root = Value
        End Set
    End Property
    ''' <summary>
    ''' Callers can only read this value. It comes in solely through the Friend setter, which
    ''' TORVEDOR_TablesDesignsRow's owner calls when Parent is set.
    ''' </summary>
    Public ReadOnly Property Design_ID() As String
        Get
            Return Design_ID_Root
        End Get
    End Property
    Public Property TORVEDOR_Version() As String
        Get
            Return sTORVEDORVersion
        End Get
        Set(ByVal Value As String)
            sTORVEDORVersion = Value
        End Set
    End Property
    Public Property DesignIndex_Schema_Version() As String
        Get
            Return sDesignIndexSchemaVersion
        End Get
        Set(ByVal Value As String)
            sDesignIndexSchemaVersion = Value
        End Set
    End Property
    Public Property Design_Schema_Version() As String
        Get
            Return sDesignSchemaVersion
        End Get
        Set(ByVal Value As String)
            sDesignSchemaVersion = Value
        End Set
    End Property
    ''' <summary>
    ''' Resets sDesignID, not sDesignID_Root, so Design_ID still reports the earlier design after
    ''' this call. The three version strings become empty.
    ''' </summary>
    Public Sub ClearAll()
        sDesignID = ""
        sTORVEDORVersion = ""
        sDesignIndexSchemaVersion = ""
        sDesignSchemaVersion = ""
    End Sub
End Class
