''' <summary>
''' The sheet area of a design, a sheet or the defaults: its name, and the two corners of the window
''' it takes.
''' </summary>
Public Class TORVEDOR_Common_SheetArea
    Inherits TORVEDOR_PassedObjectsWindow
    ''' <summary>
    ''' Starts empty, so a new object matches none of the four names the form's sheet-area options
    ''' write ("LayoutLimits", "Extents", "UsePageSetup", "Window"), and populating the form then
    ''' checks none of those options.
    ''' </summary>
    Private sSheetArea As String = ""

    ''' <summary>
    ''' The setter stores any string unchanged, with no check against the four names. Saving the
    ''' form writes a name only for the checked option; if none is checked, the previous value
    ''' stays.
    ''' </summary>
    Public Property Sheet_Area() As String
        Get
            Return sSheetArea
        End Get
        Set(ByVal Value As String)
            sSheetArea = Value
        End Set
    End Property
End Class

''' <summary>
''' Plot device, plot style table and page setup choice for each of the four outputs
''' (printable or viewable, monochrome or color).
''' </summary>
Public Class TORVEDOR_Common_PlotSettings
    ''' <summary>
    ''' All sixteen fields start empty or False. The form looks up each device and style name in its
    ''' list, and when the lookup gives a blank FileName it selects the placeholder row and puts the
    ''' stored name in a tooltip.
    ''' </summary>
    Private sPrintableMonochromePlotDevice As String = ""
    Private sPrintableMonochromePlotStyleTable As String = ""
    Private bPrintableMonochromeUsePageSetup As Boolean = False
    Private bPrintableMonochromeMakeDefault As Boolean = False
    Private sViewableMonochromePlotDevice As String = ""
    Private sViewableMonochromePlotStyleTable As String = ""
    Private bViewableMonochromeUsePageSetup As Boolean = False
    Private bViewableMonochromeMakeDefault As Boolean = False
    Private sPrintableColorPlotDevice As String = ""
    Private sPrintableColorPlotStyleTable As String = ""
    Private bPrintableColorUsePageSetup As Boolean = False
    Private bPrintableColorMakeDefault As Boolean = False
    Private sViewableColorPlotDevice As String = ""
    Private sViewableColorPlotStyleTable As String = ""
    Private bViewableColorUsePageSetup As Boolean = False
    Private bViewableColorMakeDefault As Boolean = False

    ''' <summary>
    ''' Filled from the FileName of the selected device row. If the placeholder row is selected and
    ''' this stored name still has no entry in the device list, saving keeps the stored name instead
    ''' of overwriting it.
    ''' </summary>
    Public Property Printable_Monochrome_PlotDevice() As String
        Get
            Return sPrintableMonochromePlotDevice
        End Get
        Set(ByVal Value As String)
            sPrintableMonochromePlotDevice = Value
        End Set
    End Property
    ''' <summary>
    ''' Always filled from the FileName of the selected style row. Unlike the device fields, there
    ''' is no fallback that keeps a stored name when the placeholder row is chosen.
    ''' </summary>
    Public Property Printable_Monochrome_PlotStyleTable() As String
        Get
            Return sPrintableMonochromePlotStyleTable
        End Get
        Set(ByVal Value As String)
            sPrintableMonochromePlotStyleTable = Value
        End Set
    End Property
    ''' <summary>
    ''' Copied straight to and from its check box, with no link to the device or style fields.
    ''' </summary>
    Public Property Printable_Monochrome_UsePageSetup() As Boolean
        Get
            Return bPrintableMonochromeUsePageSetup
        End Get
        Set(ByVal Value As Boolean)
            bPrintableMonochromeUsePageSetup = Value
        End Set
    End Property
    ''' <summary>
    ''' Checking the monochrome printable box in the form clears the color printable box. This class
    ''' does not enforce that, so both can be True when set directly.
    ''' </summary>
    Public Property Printable_Monochrome_MakeDefault() As Boolean
        Get
            Return bPrintableMonochromeMakeDefault
        End Get
        Set(ByVal Value As Boolean)
            bPrintableMonochromeMakeDefault = Value
        End Set
    End Property
    ''' <summary>
    ''' Same save rule as the printable monochrome device: the placeholder row keeps a stored name
    ''' that is missing from the device list.
    ''' </summary>
    Public Property Viewable_Monochrome_PlotDevice() As String
        Get
            Return sViewableMonochromePlotDevice
        End Get
        Set(ByVal Value As String)
            sViewableMonochromePlotDevice = Value
        End Set
    End Property
    Public Property Viewable_Monochrome_PlotStyleTable() As String
        Get
            Return sViewableMonochromePlotStyleTable
        End Get
        Set(ByVal Value As String)
            sViewableMonochromePlotStyleTable = Value
        End Set
    End Property
    Public Property Viewable_Monochrome_UsePageSetup() As Boolean
        Get
            Return bViewableMonochromeUsePageSetup
        End Get
        Set(ByVal Value As Boolean)
            bViewableMonochromeUsePageSetup = Value
        End Set
    End Property
    ''' <summary>
    ''' Checking the monochrome viewable box in the form clears the color viewable box. Checking the
    ''' color box first does not clear monochrome.
    ''' </summary>
    Public Property Viewable_Monochrome_MakeDefault() As Boolean
        Get
            Return bViewableMonochromeMakeDefault
        End Get
        Set(ByVal Value As Boolean)
            bViewableMonochromeMakeDefault = Value
        End Set
    End Property
    ''' <summary>
    ''' Same save rule as the other devices: a missing stored device survives selecting the
    ''' placeholder row.
    ''' </summary>
    Public Property Printable_Color_PlotDevice() As String
        Get
            Return sPrintableColorPlotDevice
        End Get
        Set(ByVal Value As String)
            sPrintableColorPlotDevice = Value
        End Set
    End Property
    Public Property Printable_Color_PlotStyleTable() As String
        Get
            Return sPrintableColorPlotStyleTable
        End Get
        Set(ByVal Value As String)
            sPrintableColorPlotStyleTable = Value
        End Set
    End Property
    Public Property Printable_Color_UsePageSetup() As Boolean
        Get
            Return bPrintableColorUsePageSetup
        End Get
        Set(ByVal Value As Boolean)
            bPrintableColorUsePageSetup = Value
        End Set
    End Property
    Public Property Printable_Color_MakeDefault() As Boolean
        Get
            Return bPrintableColorMakeDefault
        End Get
        Set(ByVal Value As Boolean)
            bPrintableColorMakeDefault = Value
        End Set
    End Property
    ''' <summary>
    ''' Same save rule as the other devices, for viewable color output.
    ''' </summary>
    Public Property Viewable_Color_PlotDevice() As String
        Get
            Return sViewableColorPlotDevice
        End Get
        Set(ByVal Value As String)
            sViewableColorPlotDevice = Value
        End Set
    End Property
    Public Property Viewable_Color_PlotStyleTable() As String
        Get
            Return sViewableColorPlotStyleTable
        End Get
        Set(ByVal Value As String)
            sViewableColorPlotStyleTable = Value
        End Set
    End Property
    Public Property Viewable_Color_UsePageSetup() As Boolean
        Get
            Return bViewableColorUsePageSetup
        End Get
        Set(ByVal Value As Boolean)
            bViewableColorUsePageSetup = Value
        End Set
    End Property
    Public Property Viewable_Color_MakeDefault() As Boolean
        Get
            Return bViewableColorMakeDefault
        End Get
        Set(ByVal Value As Boolean)
            bViewableColorMakeDefault = Value
        End Set
    End Property
End Class

''' <summary>
''' The project that each kind of xref (drawings, fonts, images, plot styles) is taken from.
''' </summary>
Public Class TORVEDOR_Common_xRefDefaults
    ''' <summary>
    ''' Each xref kind has a name and GUID pair. Saving the form first sets the name to "", and
    ''' fills it from the chosen project's display name only when the project option is checked.
    ''' </summary>
    Private sDWGProjectName As String = ""
    ''' <summary>
    ''' Saving writes "" for the none option, the literal "Local" for the local option, or the ID of
    ''' the project picked with the xref's project button.
    ''' </summary>
    Private sDWGProjectGUID As String = ""
    Private sFontFontMapProjectName As String = ""
    ''' <summary>
    ''' Follows the same "", "Local" or project ID rule as the DWG GUID.
    ''' </summary>
    Private sFontFontMapProjectGUID As String = ""
    Private sImagesOLEProjectName As String = ""
    ''' <summary>
    ''' Follows the same "", "Local" or project ID rule as the DWG GUID.
    ''' </summary>
    Private sImagesOLEProjectGUID As String = ""
    Private sPlotConfigurationPlotStyleProjectName As String = ""
    ''' <summary>
    ''' Follows the same "", "Local" or project ID rule as the DWG GUID.
    ''' </summary>
    Private sPlotConfigurationPlotStyleProjectGUID As String = ""

    ''' <summary>
    ''' Stays "" unless the project option is checked, in which case it takes the chosen project's
    ''' display name.
    ''' </summary>
    Public Property DWG_ProjectName() As String
        Get
            Return sDWGProjectName
        End Get
        Set(ByVal Value As String)
            sDWGProjectName = Value
        End Set
    End Property
    ''' <summary>
    ''' The setter accepts any text; the value "Local" marks the local option rather than a project.
    ''' </summary>
    Public Property DWG_ProjectGUID() As String
        Get
            Return sDWGProjectGUID
        End Get
        Set(ByVal Value As String)
            sDWGProjectGUID = Value
        End Set
    End Property
    Public Property Font_FontMap_ProjectName() As String
        Get
            Return sFontFontMapProjectName
        End Get
        Set(ByVal Value As String)
            sFontFontMapProjectName = Value
        End Set
    End Property
    Public Property Font_FontMap_ProjectGUID() As String
        Get
            Return sFontFontMapProjectGUID
        End Get
        Set(ByVal Value As String)
            sFontFontMapProjectGUID = Value
        End Set
    End Property
    Public Property Images_OLE_ProjectName() As String
        Get
            Return sImagesOLEProjectName
        End Get
        Set(ByVal Value As String)
            sImagesOLEProjectName = Value
        End Set
    End Property
    Public Property Images_OLE_ProjectGUID() As String
        Get
            Return sImagesOLEProjectGUID
        End Get
        Set(ByVal Value As String)
            sImagesOLEProjectGUID = Value
        End Set
    End Property
    Public Property PlotConfiguration_PlotStyle_ProjectName() As String
        Get
            Return sPlotConfigurationPlotStyleProjectName
        End Get
        Set(ByVal Value As String)
            sPlotConfigurationPlotStyleProjectName = Value
        End Set
    End Property
    Public Property PlotConfiguration_PlotStyle_ProjectGUID() As String
        Get
            Return sPlotConfigurationPlotStyleProjectGUID
        End Get
        Set(ByVal Value As String)
            sPlotConfigurationPlotStyleProjectGUID = Value
        End Set
    End Property
End Class
