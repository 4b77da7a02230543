''' <summary>TORVEDOR Core Settings Class
''' </summary>
<Serializable()> Public Class TORVEDOR_CoreSettings

    ''' <summary>
    ''' Public field, so callers add servers to it directly. SetObject replaces this reference with
    ''' the source's, and ClearAll empties it in place.
    ''' </summary>
    Public DORVODOR_Servers As New PelnoRa.DORVODOR_Servers

    ''' <summary>
    ''' Stored without a trailing backslash whenever the value is set through DesignSpacePath.
    ''' </summary>
    Private sDesignSpacePath As String = "" ' This will be the path to the clients's design space
    Private sUserName As String = ""
    Private sUserPassword As String = ""
    Private sDORVODOR_Display_Name As String
    Private sDORVODOR_URL As String
    Private sLANLAREL_ID As String
    Private sLANLAREL_Display_Name As String
    ''' <summary>
    ''' This default is also what the Timeout setter substitutes for zero, so ClearAll and a fresh
    ''' object start at the same value.
    ''' </summary>
    Private iTimeout As Integer = 60000
    ''' <summary>
    ''' This default is also what the PacketSize setter substitutes for zero.
    ''' </summary>
    Private iPacketSize As Integer = 50000
    ''' <summary>
    ''' Only "BINARY" or "SOAP" ever reach this field through the TransportFormat setter.
    ''' </summary>
    Private sTransportFormat As String = "BINARY"
    Private oProxySettings As New PelnoRa.DORVODOR_ProxySettings
    Private sXMLVersion As String = ""
    Private sLastServerURI As String = ""
    Private sLastServerVersion As String = ""

    '================================ PROPERTIES ======================================

    Public Property DesignSpacePath() As String
        Get
            Return sDesignSpacePath
        End Get
        Set(ByVal Value As String)
            ' Only one trailing backslash is removed, so "C:\Designs\\" is stored as
            ' "C:\Designs\". A Nothing value throws here because EndsWith is called on it.
            If Value.EndsWith("\") Then
                sDesignSpacePath = Value.Substring(0, Value.Length - 1)
            Else
                sDesignSpacePath = Value
            End If
        End Set
    End Property
    Public Property DORVODOR_Display_Name() As String
        Get
            Return sDORVODOR_Display_Name
        End Get
        Set(ByVal Value As String)
            sDORVODOR_Display_Name = Value
        End Set
    End Property
    Public Property DORVODOR_URL() As String
        Get
            Return sDORVODOR_URL
        End Get
        Set(ByVal Value As String)
            sDORVODOR_URL = Value
        End Set
    End Property
    Public Property LANLAREL_ID() As String
        Get
            Return sLANLAREL_ID
        End Get
        Set(ByVal Value As String)
            sLANLAREL_ID = Value
        End Set
    End Property
    Public Property LANLAREL_Display_Name() As String
        Get
            Return sLANLAREL_Display_Name
        End Get
        Set(ByVal Value As String)
            sLANLAREL_Display_Name = Value
        End Set
    End Property
    Public ReadOnly Property MachineName() As String
        Get
            ' Read from the environment on each get and kept in no field, so a deserialized copy
            ' reports the current machine, not the one it was saved on.
            Return Environment.MachineName
        End Get
    End Property
    Public ReadOnly Property NetworkUserName() As String
        Get
            Return Environment.UserName
        End Get
    End Property
    Public Property UserName() As String
        Get
            Return sUserName
        End Get
        Set(ByVal Value As String)
            sUserName = Value
        End Set
    End Property
    Public Property UserPassword() As String
        Get
            Return sUserPassword
        End Get
        Set(ByVal Value As String)
            sUserPassword = Value
        End Set
    End Property
    Public ReadOnly Property oUser() As PelnoRa.DORVODOR_UserInfo
        Get
            ' A new DORVODOR_UserInfo is built on every get, so changes made to a returned object
            ' are not kept here. Trim throws if UserName or UserPassword was set to Nothing.
            Dim oUserInfo As New PelnoRa.DORVODOR_UserInfo
            oUserInfo.MachineName = Me.MachineName
            oUserInfo.NetworkUserName = Me.NetworkUserName
            oUserInfo.UserName = UserName.Trim
            oUserInfo.UserPassword = UserPassword.Trim
            Return oUserInfo
        End Get
    End Property
    Public Property Timeout() As Integer
        Get
            Return iTimeout
        End Get
        Set(ByVal Value As Integer)
            ' Zero means "use the default", so 0 becomes 60000. Any value below 10000, including
            ' negatives, is raised to 10000: 5000 becomes 10000, while 120000 is kept.
            If Value = 0 Then
                iTimeout = 60000
            ElseIf Value < 10000 Then
                iTimeout = 10000
            Else
                iTimeout = Value
            End If
        End Set
    End Property
    Public Property PacketSize() As Integer
        Get
            Return iPacketSize
        End Get
        Set(ByVal Value As Integer)
            ' Same scheme as Timeout: 0 becomes 50000, any value below 5000 (3000, or -1) becomes
            ' 5000, and larger values are kept.
            If Value = 0 Then
                iPacketSize = 50000
            ElseIf Value < 5000 Then
                iPacketSize = 5000
            Else
                iPacketSize = Value
            End If
        End Set
    End Property
    Public Property TransportFormat() As String
        Get
            Return sTransportFormat
        End Get
        Set(ByVal Value As String)
            ' The match ignores case, so "soap" gives "SOAP". Every other string, such as "Binary"
            ' or "XML", falls back to "BINARY", and ToUpper throws on Nothing.
            If Value.ToUpper = "SOAP" Then
                sTransportFormat = "SOAP"
            Else
                sTransportFormat = "BINARY"
            End If
        End Set
    End Property
    Public Property ProxySettings() As PelnoRa.DORVODOR_ProxySettings
        Get
            Return oProxySettings
        End Get
        Set(ByVal Value As PelnoRa.DORVODOR_ProxySettings)
            oProxySettings = Value
        End Set
    End Property
    Public Property XMLVersion() As String
        Get
            Return sXMLVersion
        End Get
        Set(ByVal Value As String)
            sXMLVersion = Value
        End Set
    End Property
    Public Property LastServerURI() As String
        Get
            Return sLastServerURI
        End Get
        Set(ByVal Value As String)
            sLastServerURI = Value
        End Set
    End Property
    Public Property LastServerVersion() As String
        Get
            Return sLastServerVersion
        End Get
        Set(ByVal Value As String)
            sLastServerVersion = Value
        End Set
    End Property

    ''' <summary>
    ''' Values are reset through the setters, so each passes the same trimming and clamping: 60000
    ''' and 50000 take the plain branch, and "" has no backslash to strip. The two object members
    ''' are emptied in place rather than replaced.
    ''' </summary>
    Public Sub ClearAll()
        DORVODOR_Servers.ClearAll()
        DesignSpacePath = ""
        UserName = ""
        UserPassword = ""
        DORVODOR_Display_Name = ""
        DORVODOR_URL = ""
        LANLAREL_ID = ""
        LANLAREL_Display_Name = ""
        Timeout = 60000
        PacketSize = 50000
        TransportFormat = "BINARY"
        ProxySettings.ClearAll()
        XMLVersion = ""
        LastServerURI = ""
        LastServerVersion = ""
    End Sub

    ''' <summary>
    ''' ClearAll runs first so every field starts from its default before copying. DORVODOR_Servers and
    ''' ProxySettings are assigned directly rather than rebuilt item by item. The other values go
    ''' through the setters, which re-apply trimming and clamping.
    ''' </summary>
    Friend Sub SetObject(ByVal oCoreSettings As TORVEDOR_CoreSettings)
        ' Without this guard, ClearAll would wipe this object, which is also the source, before
        ' any value was read back from it.
        If oCoreSettings Is Me Then Exit Sub
        ' New instances are put in place first so that the ClearAll call below empties these, not
        ' the objects this instance held before the copy.
        Me.DORVODOR_Servers = New PelnoRa.DORVODOR_Servers
        oProxySettings = New PelnoRa.DORVODOR_ProxySettings
        ClearAll()
        Me.DORVODOR_Servers = oCoreSettings.DORVODOR_Servers
        Me.DesignSpacePath = oCoreSettings.DesignSpacePath
        Me.UserName = oCoreSettings.UserName
        Me.UserPassword = oCoreSettings.UserPassword
        Me.DORVODOR_Display_Name = oCoreSettings.DORVODOR_Display_Name
        Me.DORVODOR_URL = oCoreSettings.DORVODOR_URL
        Me.LANLAREL_ID = oCoreSettings.LANLAREL_ID
        Me.LANLAREL_Display_Name = oCoreSettings.LANLAREL_Display_Name
        ' The setter clamps again; a source value already inside its range, e.g. 60000, passes
        ' through unchanged.
        Me.Timeout = oCoreSettings.Timeout
        Me.PacketSize = oCoreSettings.PacketSize
        Me.TransportFormat = oCoreSettings.TransportFormat
        Me.ProxySettings = oCoreSettings.ProxySettings
        Me.XMLVersion = oCoreSettings.XMLVersion
        Me.LastServerURI = oCoreSettings.LastServerURI
        Me.LastServerVersion = oCoreSettings.LastServerVersion
    End Sub
End Class
