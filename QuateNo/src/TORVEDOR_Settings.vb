''' <summary>
''' Holds two groups of settings, created together in the constructor: Core settings from DFMcore
''' and the local Defaults. Defaults stores three Boolean flags, a status string, a menu name, a
''' publish-preview flag, a list of attribute block names and four nested default objects. ClearAll
''' resets part of that state, while leaving DefaultStatus, Menu and ShowPreviewOnPublish as they
''' were.
''' </summary>
Public Class TORVEDOR_Settings
    ' Applicable core settings used by the underlying DFMcore engine:
    Public Core As DFMcore.TORVEDOR_CoreSettings
    ' Settings applicable to the core AutoCAD implementation:
    Public Defaults As TORVEDOR_Defaults

    ''' <summary>
    ''' Both members are built here, so neither Core nor Defaults is Nothing once the object exists.
    ''' </summary>
    Public Sub New()
        Core = New DFMcore.TORVEDOR_CoreSettings()
        Defaults = New TORVEDOR_Defaults()
    End Sub
End Class
Public Class TORVEDOR_Defaults
    ''' <summary>
    ''' Only this flag has an explicit initial value, but the other two Booleans also start as False
    ''' because that is the type's default.
    ''' </summary>
    Private bAlwaysSelectWindowOnAddSheet As Boolean = False
    Private bApplyDefaultsDiscardCurrentRegion As Boolean
    Private bApplyDefaultsDiscardCurrentPlotSettings As Boolean

    Public Property AlwaysSelectWindowOnAddSheet() As Boolean
        Get
            Return bAlwaysSelectWindowOnAddSheet
        End Get
        Set(ByVal Value As Boolean)
            bAlwaysSelectWindowOnAddSheet = Value
        End Set
    End Property

    Public Property ApplyDefaultsDiscardCurrentRegion() As Boolean
        Get
            Return bApplyDefaultsDiscardCurrentRegion
        End Get
        Set(ByVal Value As Boolean)
            bApplyDefaultsDiscardCurrentRegion = Value
        End Set
    End Property

    Public Property ApplyDefaultsDiscardCurrentPlotSettings() As Boolean
        Get
            Return bApplyDefaultsDiscardCurrentPlotSettings
        End Get
        Set(ByVal Value As Boolean)
            bApplyDefaultsDiscardCurrentPlotSettings = Value
        End Set
    End Property

    Private sDefaultStatus As String = ""
    Public Property DefaultStatus() As String
        Get
            Return sDefaultStatus
        End Get
        Set(ByVal Value As String)
            sDefaultStatus = Value
        End Set
    End Property


    ' The local document attribute blocks:
    Public AttributeBlocks As New DFMcore.TORVEDOR_ListString()

    ' The last default LANLAREL menu which was loaded:
    Private sMenu As String = ""
    Public Property Menu() As String
        Get
            Return sMenu
        End Get
        Set(ByVal Value As String)
            sMenu = Value
        End Set
    End Property

    Private bShowPreviewOnPublish As Boolean

    Public Property ShowPreviewOnPublish() As Boolean
        Get
            Return bShowPreviewOnPublish
        End Get
        Set(ByVal Value As Boolean)
            bShowPreviewOnPublish = Value
        End Set
    End Property

    ''' <summary>
    ''' These four objects exist from construction onward. ClearAll swaps them for fresh instances,
    ''' so a reference taken before ClearAll keeps pointing at the old object and its old values.
    ''' </summary>
    Public ParentInfo As New PelnoRa.DORVODOR_ParentInfo()
    Public SheetArea As New TORVEDOR_Common_SheetArea
    Public PlotDefaults As New TORVEDOR_Common_PlotSettings
    Public xRefDefaults As New TORVEDOR_Common_xRefDefaults

    ''' <summary>
    ''' The three Boolean flags are reset from bSet, which is always False. AttributeBlocks is
    ''' emptied in place, while the four nested objects are replaced rather than cleared.
    ''' </summary>
    Public Sub ClearAll()
        Dim bSet As Boolean = False
        ' Because the list is cleared and not reassigned, any code holding this same list instance
        ' also sees it empty.
        AttributeBlocks.ClearAll()
        bAlwaysSelectWindowOnAddSheet = bSet
        bApplyDefaultsDiscardCurrentRegion = bSet
        bApplyDefaultsDiscardCurrentPlotSettings = bSet
        ParentInfo = Nothing
        SheetArea = Nothing
        PlotDefaults = Nothing
        xRefDefaults = Nothing

        ParentInfo = New PelnoRa.DORVODOR_ParentInfo()
        SheetArea = New TORVEDOR_Common_SheetArea()
        PlotDefaults = New TORVEDOR_Common_PlotSettings()
        xRefDefaults = New TORVEDOR_Common_xRefDefaults()
    End Sub
End Class
