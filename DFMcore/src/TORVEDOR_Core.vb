''' <summary>
''' Base of the application classes that a CAD macro creates (QuateNo's TORVEDOR_AutoCAD). It holds
''' the settings and file operations the application hands it, and the key that locks passwords and
''' archives: the hash of this core DLL's file.
''' </summary>
Public MustInherit Class TORVEDOR_Core
    Protected ReadOnly sTORVEDORCoreDllHash As String = TORVEDOR_Functions.GetFileHash(GetType(TORVEDOR_Core).Assembly.Location)

    Private oParentSettingsCore As TORVEDOR_CoreSettings
    Private oParentFileOpsCore As TORVEDOR_CoreFileOps
    Private oRemote As TORVEDOR_Remote

    Protected Property ParentSettingsCore() As TORVEDOR_CoreSettings
        Get
            Return oParentSettingsCore
        End Get
        Set(ByVal value As TORVEDOR_CoreSettings)
            oParentSettingsCore = value
        End Set
    End Property

    Protected Property ParentFileOpsCore() As TORVEDOR_CoreFileOps
        Get
            Return oParentFileOpsCore
        End Get
        Set(ByVal value As TORVEDOR_CoreFileOps)
            oParentFileOpsCore = value
        End Set
    End Property

    ''' <summary>
    ''' The document server's client, joined to these settings and the key; made on first use.
    ''' </summary>
    Public ReadOnly Property Remote() As TORVEDOR_Remote
        Get
            If oRemote Is Nothing Then oRemote = New TORVEDOR_Remote(ParentSettingsCore, sTORVEDORCoreDllHash)
            Return oRemote
        End Get
    End Property
End Class
