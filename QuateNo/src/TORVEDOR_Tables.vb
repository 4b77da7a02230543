''' <summary>
''' Groups the tables that describe one design: the design row, its root files, xRefs, sheets,
''' attribute map and versions, each created together with this object. Setting Parent hands the
''' owning TORVEDOR_AutoCAD to every table that takes a Root. The Add methods of those tables read
''' the design ID back through Root.Tables.Design, so Parent must be set before any row is added.
''' Defaults flow from global settings into the design row, and from there into each sheet, through
''' the two ApplyDefaults methods. The sheet, root-file and attribute-map tables keep their rows in
''' a VB Collection, reached by 1-based index or by a string key.
''' </summary>
Public Class TORVEDOR_Tables
    Public DesignIndex As New DFMcore.TORVEDOR_TablesDesignIndex
    Public Design As New TORVEDOR_TablesDesignsRow
    Public RootFiles As New TORVEDOR_TablesRootFiles
    Public xRefs As New TORVEDOR_TablesXrefs
    Public Sheets As New TORVEDOR_TablesSheets
    Public AttributeMap As New TORVEDOR_TablesAttributeMap
    Public Versions As New TORVEDOR_TablesVersions
    Private oParent As TORVEDOR_AutoCAD
    Friend Property Parent() As TORVEDOR_AutoCAD
        Get
            Return oParent
        End Get
        Set(ByVal Value As TORVEDOR_AutoCAD)
            oParent = Value
            ' Each table keeps its own Root reference. DesignIndex and Versions are not given one.
            Design.Root = Value
            Sheets.Root = Value
            RootFiles.Root = Value
            xRefs.Root = Value
            AttributeMap.Root = Value
            ' Versions gets a copy of the design ID as it stands now, read through Value.Tables
            ' rather than through this object, so a later change to Design.Design_ID is not passed
            ' on. Passing Nothing throws a NullReferenceException here, after the Roots above have
            ' already been set to Nothing.
            Versions.Design_ID_Root = Value.Tables.Design.Design_ID
        End Set
    End Property
End Class


''' <summary>
''' Sheets are keyed by Sheet_Number in a VB Collection, whose string keys compare without regard to
''' case, so "A1" and "a1" cannot both be added.
''' </summary>
Public Class TORVEDOR_TablesSheets
    Private cRows As New Collection
    Private oRoot As TORVEDOR_AutoCAD
    Friend Property Root() As TORVEDOR_AutoCAD
        Get
            Return oRoot
        End Get
        Set(ByVal Value As TORVEDOR_AutoCAD)
            oRoot = Value
        End Set
    End Property
    Public Sub Add(ByVal oRow As TORVEDOR_TablesSheetsRow)
        ' Root must be set first, through TORVEDOR_Tables.Parent, or Root.Tables throws. Any
        ' Design_ID_Root already on the row is overwritten.
        oRow.Design_ID_Root = oRoot.Tables.Design.Design_ID
        ' The key is taken once, here. Changing Sheet_Number later leaves the row filed under its
        ' old key, and a second row with the same number throws.
        cRows.Add(oRow, oRow.Sheet_Number)
    End Sub

    ''' <summary>
    ''' Second level of the defaults cascade: it copies from the design's SheetArea and
    ''' PlotDefaults, which TORVEDOR_TablesDesignsRow.ApplyDefaults fills from global settings.
    ''' Sheet_Area and the MakeDefault and UsePageSetup flags are always overwritten. Throws if the
    ''' sheet number is not in the table.
    ''' </summary>
    Public Sub ApplyDefaults(ByVal sSheetNumber As String, Optional ByVal bDiscardCurrentRegion As Boolean = False, Optional ByVal bDiscardCurrentPlotSettings As Boolean = False)
        'Sheet area
        Item(sSheetNumber).SheetArea.Sheet_Area = Root.Tables.Design.SheetArea.Sheet_Area

        'Border corners
        If (Item(sSheetNumber).SheetArea.Corner_Bottom_LeftX = 0 And _
            Item(sSheetNumber).SheetArea.Corner_Bottom_LeftY = 0 And _
            Item(sSheetNumber).SheetArea.Corner_Top_RightX = 0 And _
            Item(sSheetNumber).SheetArea.Corner_Top_RightY = 0) Or bDiscardCurrentRegion Then
            ' The corners are copied from the design only as a set of four, and only when the
            ' sheet's corners are all 0 or the caller discards them. For example, (0,0,0,0)
            ' becomes the design's corners, but (0,0,420,297) is kept.
            Item(sSheetNumber).SheetArea.Corner_Bottom_LeftX = Root.Tables.Design.SheetArea.Corner_Bottom_LeftX
            Item(sSheetNumber).SheetArea.Corner_Bottom_LeftY = Root.Tables.Design.SheetArea.Corner_Bottom_LeftY
            Item(sSheetNumber).SheetArea.Corner_Top_RightX = Root.Tables.Design.SheetArea.Corner_Top_RightX
            Item(sSheetNumber).SheetArea.Corner_Top_RightY = Root.Tables.Design.SheetArea.Corner_Top_RightY
        End If

        'Plot settings
        Item(sSheetNumber).PlotDetails.Printable_Color_MakeDefault = Root.Tables.Design.PlotDefaults.Printable_Color_MakeDefault
        Item(sSheetNumber).PlotDetails.Printable_Color_UsePageSetup = Root.Tables.Design.PlotDefaults.Printable_Color_UsePageSetup
        ' A device or style table already chosen for the sheet survives unless
        ' bDiscardCurrentPlotSettings is True. An empty string counts as not chosen, so it is
        ' filled from the design.
        If Item(sSheetNumber).PlotDetails.Printable_Color_PlotDevice = "" Or bDiscardCurrentPlotSettings Then Item(sSheetNumber).PlotDetails.Printable_Color_PlotDevice = Root.Tables.Design.PlotDefaults.Printable_Color_PlotDevice
        If Item(sSheetNumber).PlotDetails.Printable_Color_PlotStyleTable = "" Or bDiscardCurrentPlotSettings Then Item(sSheetNumber).PlotDetails.Printable_Color_PlotStyleTable = Root.Tables.Design.PlotDefaults.Printable_Color_PlotStyleTable
        Item(sSheetNumber).PlotDetails.Printable_Monochrome_MakeDefault = Root.Tables.Design.PlotDefaults.Printable_Monochrome_MakeDefault
        Item(sSheetNumber).PlotDetails.Printable_Monochrome_UsePageSetup = Root.Tables.Design.PlotDefaults.Printable_Monochrome_UsePageSetup
        If Item(sSheetNumber).PlotDetails.Printable_Monochrome_PlotDevice = "" Or bDiscardCurrentPlotSettings Then Item(sSheetNumber).PlotDetails.Printable_Monochrome_PlotDevice = Root.Tables.Design.PlotDefaults.Printable_Monochrome_PlotDevice
        If Item(sSheetNumber).PlotDetails.Printable_Monochrome_PlotStyleTable = "" Or bDiscardCurrentPlotSettings Then Item(sSheetNumber).PlotDetails.Printable_Monochrome_PlotStyleTable = Root.Tables.Design.PlotDefaults.Printable_Monochrome_PlotStyleTable
        Item(sSheetNumber).PlotDetails.Viewable_Color_MakeDefault = Root.Tables.Design.PlotDefaults.Viewable_Color_MakeDefault
        Item(sSheetNumber).PlotDetails.Viewable_Color_UsePageSetup = Root.Tables.Design.PlotDefaults.Viewable_Color_UsePageSetup
        If Item(sSheetNumber).PlotDetails.Viewable_Color_PlotDevice = "" Or bDiscardCurrentPlotSettings Then Item(sSheetNumber).PlotDetails.Viewable_Color_PlotDevice = Root.Tables.Design.PlotDefaults.Viewable_Color_PlotDevice
        If Item(sSheetNumber).PlotDetails.Viewable_Color_PlotStyleTable = "" Or bDiscardCurrentPlotSettings Then Item(sSheetNumber).PlotDetails.Viewable_Color_PlotStyleTable = Root.Tables.Design.PlotDefaults.Viewable_Color_PlotStyleTable
        Item(sSheetNumber).PlotDetails.Viewable_Monochrome_MakeDefault = Root.Tables.Design.PlotDefaults.Viewable_Monochrome_MakeDefault
        Item(sSheetNumber).PlotDetails.Viewable_Monochrome_UsePageSetup = Root.Tables.Design.PlotDefaults.Viewable_Monochrome_UsePageSetup
        If Item(sSheetNumber).PlotDetails.Viewable_Monochrome_PlotDevice = "" Or bDiscardCurrentPlotSettings Then Item(sSheetNumber).PlotDetails.Viewable_Monochrome_PlotDevice = Root.Tables.Design.PlotDefaults.Viewable_Monochrome_PlotDevice
        If Item(sSheetNumber).PlotDetails.Viewable_Monochrome_PlotStyleTable = "" Or bDiscardCurrentPlotSettings Then Item(sSheetNumber).PlotDetails.Viewable_Monochrome_PlotStyleTable = Root.Tables.Design.PlotDefaults.Viewable_Monochrome_PlotStyleTable
    End Sub

    ''' <summary>
    ''' Removing a number that is not present throws. TORVEDOR_TablesRootFiles.Remove calls this for
    ''' every sheet of a removed file.
    ''' </summary>
    Public Sub Remove(ByVal sSheetNumber As String)
        cRows.Remove(sSheetNumber)
    End Sub
    Public ReadOnly Property Count() As Integer
        Get
            Return cRows.Count()
        End Get
    End Property
    ''' <summary>
    ''' This is the Default property, so callers can write Sheets(i), with i running from 1 to
    ''' Count.
    ''' </summary>
    Default Public ReadOnly Property Row(ByVal iIndex As Integer) As TORVEDOR_TablesSheetsRow
        Get
            Return cRows.Item(iIndex)
        End Get
    End Property
    ''' <summary>
    ''' A lookup by key throws when the number is absent, rather than returning Nothing.
    ''' </summary>
    Public ReadOnly Property Item(ByVal sSheetNumber As String) As TORVEDOR_TablesSheetsRow
        Get
            Return cRows.Item(sSheetNumber)
        End Get
    End Property
    ''' <summary>
    ''' Removes item 1 Count times. Each removal shifts the remaining rows down by one, so position
    ''' 1 always holds a row that is still there; for example, three rows take three removals.
    ''' </summary>
    Public Sub ClearAll()
        Dim iCount As Integer
        Dim iItemLoop As Integer
        iCount = cRows.Count()
        For iItemLoop = 1 To iCount
            cRows.Remove(1)
        Next
    End Sub
    ''' <summary>
    ''' For Each walks the rows in the order they were added.
    ''' </summary>
    Public Function GetEnumerator() As System.Collections.IEnumerator
        Return cRows.GetEnumerator
    End Function


End Class

''' <summary>
''' One sheet of a root file. Root_File_ID links it to TORVEDOR_TablesRootFiles, which removes it
''' together with its file.
''' </summary>
Public Class TORVEDOR_TablesSheetsRow
    Private sDesignID_Root As String
    Private sDesignID As String = ""
    Private sRootFileID As String = ""
    ''' <summary>
    ''' Serves both as the row's key in TORVEDOR_TablesSheets and as its ToString text.
    ''' </summary>
    Private sSheetNumber As String = ""
    Private sTabID As String = ""
    Private sSheetDescription As String = ""
    Private sPlotScale As String = ""
    Private sPlotSizeName As String = ""
    Private dPlotWidth As Decimal
    Private dPlotHeight As Decimal
    ''' <summary>
    ''' Each row owns its own ParentInfo, SheetArea and PlotDetails objects, which
    ''' TORVEDOR_TablesSheets.ApplyDefaults fills in place.
    ''' </summary>
    Public ParentInfo As New PelnoRa.DORVODOR_ParentInfo
    Public SheetArea As New TORVEDOR_Common_SheetArea
    Public PlotDetails As New TORVEDOR_Common_PlotSettings
    Public Overrides Function ToString() As String
        Return sSheetNumber
    End Function
    Friend Property Design_ID_Root() As String
        Get
            Return sDesignID_Root
        End Get
        Set(ByVal Value As String)
            sDesignID_Root = Value
        End Set
    End Property
    ''' <summary>
    ''' Reports the ID stamped by TORVEDOR_TablesSheets.Add; it is Nothing until the row has been added.
    ''' </summary>
    Public ReadOnly Property Design_ID() As String
        Get
            Return Design_ID_Root
        End Get
    End Property

    Public Property Root_File_ID() As String
        Get
            Return sRootFileID
        End Get
        Set(ByVal Value As String)
            sRootFileID = Value
        End Set
    End Property
    Public Property Sheet_Number() As String
        Get
            Return sSheetNumber
        End Get
        Set(ByVal Value As String)
            sSheetNumber = Value
        End Set
    End Property
    Public Property Tab_ID() As String
        Get
            Return sTabID
        End Get
        Set(ByVal Value As String)
            sTabID = Value
        End Set
    End Property
    Public Property Sheet_Description() As String
        Get
            Return sSheetDescription
        End Get
        Set(ByVal Value As String)
            sSheetDescription = Value
        End Set
    End Property
    Public Property Plot_Scale() As String
        Get
            Return sPlotScale
        End Get
        Set(ByVal Value As String)
            sPlotScale = Value
        End Set
    End Property
    Public Property Plot_Size_Name() As String
        Get
            Return sPlotSizeName
        End Get
        Set(ByVal Value As String)
            sPlotSizeName = Value
        End Set
    End Property
    Public Property Plot_Width() As Decimal
        Get
            Return dPlotWidth
        End Get
        Set(ByVal Value As Decimal)
            dPlotWidth = Value
        End Set
    End Property
    Public Property Plot_Height() As Decimal
        Get
            Return dPlotHeight
        End Get
        Set(ByVal Value As Decimal)
            dPlotHeight = Value
        End Set
    End Property
End Class
