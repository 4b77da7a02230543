''' <summary>
''' Holds design rows keyed by Design_ID, and the extended design row that carries the sheet area,
''' plot defaults, xRef defaults and attribute block list. Add gives each row the collection's Root,
''' which the row needs for DesignPath, ApplyDefaults and ClearAll. ApplyDefaults is the first step
''' of the defaults cascade: it copies Root.Settings.Defaults into the row, and
''' TORVEDOR_TablesSheets.ApplyDefaults then reads these values for each sheet. ClearAll blanks the
''' inherited design fields and swaps in fresh settings objects. When Root is set, it also empties
''' the passed root-file and sheet lists.
''' </summary>
Public Class TORVEDOR_TablesDesigns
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
    Public Sub Add(ByVal oRow As TORVEDOR_TablesDesignsRow)
        oRow.Root = Root
        ' The key is the Design_ID at this moment. Changing it later, for instance through
        ' ClearAll, leaves the row filed under its old key, and a duplicate ID throws.
        cRows.Add(oRow, oRow.Design_ID)
    End Sub
    Public Sub Remove(ByVal sDesignID As String)
        cRows.Remove(sDesignID)
    End Sub
    Public ReadOnly Property Count() As Integer
        Get
            Return cRows.Count()
        End Get
    End Property
    Default Public ReadOnly Property Row(ByVal iIndex As Integer) As TORVEDOR_TablesDesignsRow
        Get
            Return cRows.Item(iIndex)
        End Get
    End Property
    Public ReadOnly Property Item(ByVal sDesignID As String) As TORVEDOR_TablesDesignsRow
        Get
            Return cRows.Item(sDesignID)
        End Get
    End Property
    ''' <summary>
    ''' Clear drops every row in one call, where the other tables remove item 1 repeatedly. The rows
    ''' themselves keep their Root.
    ''' </summary>
    Public Sub ClearAll()
        cRows.Clear()
    End Sub
    Public Function GetEnumerator() As System.Collections.IEnumerator
        Return cRows.GetEnumerator
    End Function

End Class

Public Class TORVEDOR_TablesDesignsRow
    Inherits DFMcore.TORVEDOR_CoreTablesDesignsRow
    Private oRoot As TORVEDOR_AutoCAD
    Friend Property Root() As TORVEDOR_AutoCAD
        Get
            Return oRoot
        End Get
        Set(ByVal Value As TORVEDOR_AutoCAD) 'Sets reference to parent object
            oRoot = Value
        End Set
    End Property

    ''' <summary>
    ''' ApplyDefaults replaces the whole contents of this list with the global attribute block list.
    ''' </summary>
    Public AttributeBlocks As New DFMcore.TORVEDOR_ListString
    Public SheetArea As New TORVEDOR_Common_SheetArea
    Public PlotDefaults As New TORVEDOR_Common_PlotSettings
    Public xRefDefaults As New TORVEDOR_Common_xRefDefaults

    ''' <summary>
    ''' Empty when Design_ID is empty. Without Root, the path starts with the literal
    ''' ":TORVEDORDesignSpace:" instead of FileOps.DesignSpacePath.
    ''' </summary>
    Public ReadOnly Property DesignPath() As String
        Get
            If Design_ID = "" Then
                Return ""
            End If
            If IsNothing(Root) Then
                Return ":TORVEDORDesignSpace:" & Functions.RelativeDesignPath(Design_ID)
            Else
                ' DesignSpacePath and the relative path are joined as they are, with no separator
                ' added here.
                Return Root.FileOps.DesignSpacePath & _
                Functions.RelativeDesignPath(Design_ID)
            End If
        End Get
    End Property
    ''' <summary>
    ''' First level of the defaults cascade: global settings go into the design, then
    ''' TORVEDOR_TablesSheets.ApplyDefaults copies them on to each sheet. Corners change only when all
    ''' four are 0 or bDiscardCurrentRegion is set. Device and style table names change only when
    ''' empty or bDiscardCurrentPlotSettings is set. Everything else is always overwritten.
    ''' </summary>
    Public Sub ApplyDefaults(Optional ByVal bDiscardCurrentRegion As Boolean = False, Optional ByVal bDiscardCurrentPlotSettings As Boolean = False)
        ' Exit Sub keeps the rest of the method from running without a Root, even if ThrowEx
        ' returns instead of raising.
        If IsNothing(Root) Then
            DFMex.ThrowEx(New Exception("TORVEDOR_027, Parent property not set"))
            Exit Sub
        End If
        'The default Sheet Area for the design
        SheetArea.Sheet_Area = Root.Settings.Defaults.SheetArea.Sheet_Area

        'Border corners:  Apply default corners if current corners equal 0 or the discardCurrentRegion flag is set
        If (SheetArea.Corner_Bottom_LeftX = 0 And _
            SheetArea.Corner_Bottom_LeftY = 0 And _
            SheetArea.Corner_Top_RightX = 0 And _
            SheetArea.Corner_Top_RightY = 0) Or bDiscardCurrentRegion Then
            SheetArea.Corner_Bottom_LeftX = Root.Settings.Defaults.SheetArea.Corner_Bottom_LeftX
            SheetArea.Corner_Bottom_LeftY = Root.Settings.Defaults.SheetArea.Corner_Bottom_LeftY
            SheetArea.Corner_Top_RightX = Root.Settings.Defaults.SheetArea.Corner_Top_RightX
            SheetArea.Corner_Top_RightY = Root.Settings.Defaults.SheetArea.Corner_Top_RightY
        End If

        'The design's default Plot Settings
        PlotDefaults.Printable_Color_MakeDefault = Root.Settings.Defaults.PlotDefaults.Printable_Color_MakeDefault
        PlotDefaults.Printable_Color_UsePageSetup = Root.Settings.Defaults.PlotDefaults.Printable_Color_UsePageSetup
        If PlotDefaults.Printable_Color_PlotDevice = "" Or bDiscardCurrentPlotSettings Then PlotDefaults.Printable_Color_PlotDevice = Root.Settings.Defaults.PlotDefaults.Printable_Color_PlotDevice
        If PlotDefaults.Printable_Color_PlotStyleTable = "" Or bDiscardCurrentPlotSettings Then PlotDefaults.Printable_Color_PlotStyleTable = Root.Settings.Defaults.PlotDefaults.Printable_Color_PlotStyleTable
        PlotDefaults.Printable_Monochrome_MakeDefault = Root.Settings.Defaults.PlotDefaults.Printable_Monochrome_MakeDefault
        PlotDefaults.Printable_Monochrome_UsePageSetup = Root.Settings.Defaults.PlotDefaults.Printable_Monochrome_UsePageSetup
        If PlotDefaults.Printable_Monochrome_PlotDevice = "" Or bDiscardCurrentPlotSettings Then PlotDefaults.Printable_Monochrome_PlotDevice = Root.Settings.Defaults.PlotDefaults.Printable_Monochrome_PlotDevice
        If PlotDefaults.Printable_Monochrome_PlotStyleTable = "" Or bDiscardCurrentPlotSettings Then PlotDefaults.Printable_Monochrome_PlotStyleTable = Root.Settings.Defaults.PlotDefaults.Printable_Monochrome_PlotStyleTable
        PlotDefaults.Viewable_Color_MakeDefault = Root.Settings.Defaults.PlotDefaults.Viewable_Color_MakeDefault
        PlotDefaults.Viewable_Color_UsePageSetup = Root.Settings.Defaults.PlotDefaults.Viewable_Color_UsePageSetup
        If PlotDefaults.Viewable_Color_PlotDevice = "" Or bDiscardCurrentPlotSettings Then PlotDefaults.Viewable_Color_PlotDevice = Root.Settings.Defaults.PlotDefaults.Viewable_Color_PlotDevice
        If PlotDefaults.Viewable_Color_PlotStyleTable = "" Or bDiscardCurrentPlotSettings Then PlotDefaults.Viewable_Color_PlotStyleTable = Root.Settings.Defaults.PlotDefaults.Viewable_Color_PlotStyleTable
        PlotDefaults.Viewable_Monochrome_MakeDefault = Root.Settings.Defaults.PlotDefaults.Viewable_Monochrome_MakeDefault
        PlotDefaults.Viewable_Monochrome_UsePageSetup = Root.Settings.Defaults.PlotDefaults.Viewable_Monochrome_UsePageSetup
        If PlotDefaults.Viewable_Monochrome_PlotStyleTable = "" Or bDiscardCurrentPlotSettings Then PlotDefaults.Viewable_Monochrome_PlotStyleTable = Root.Settings.Defaults.PlotDefaults.Viewable_Monochrome_PlotStyleTable
        If PlotDefaults.Viewable_Monochrome_PlotDevice = "" Or bDiscardCurrentPlotSettings Then PlotDefaults.Viewable_Monochrome_PlotDevice = Root.Settings.Defaults.PlotDefaults.Viewable_Monochrome_PlotDevice

        'xRef Defaults
        xRefDefaults.DWG_ProjectName = Root.Settings.Defaults.xRefDefaults.DWG_ProjectName
        xRefDefaults.DWG_ProjectGUID = Root.Settings.Defaults.xRefDefaults.DWG_ProjectGUID
        xRefDefaults.Font_FontMap_ProjectName = Root.Settings.Defaults.xRefDefaults.Font_FontMap_ProjectName
        xRefDefaults.Font_FontMap_ProjectGUID = Root.Settings.Defaults.xRefDefaults.Font_FontMap_ProjectGUID
        xRefDefaults.Images_OLE_ProjectName = Root.Settings.Defaults.xRefDefaults.Images_OLE_ProjectName
        xRefDefaults.Images_OLE_ProjectGUID = Root.Settings.Defaults.xRefDefaults.Images_OLE_ProjectGUID
        xRefDefaults.PlotConfiguration_PlotStyle_ProjectName = Root.Settings.Defaults.xRefDefaults.PlotConfiguration_PlotStyle_ProjectName
        xRefDefaults.PlotConfiguration_PlotStyle_ProjectGUID = Root.Settings.Defaults.xRefDefaults.PlotConfiguration_PlotStyle_ProjectGUID

        'Attribute Blocks
        AttributeBlocks.ClearAll()
        ' The list is emptied first and then refilled, so it ends as an exact copy of the global
        ' blocks, with no earlier entries left over.
        Dim sTemp As String
        For Each sTemp In Root.Settings.Defaults.AttributeBlocks
            AttributeBlocks.Add(sTemp)
        Next
    End Sub
    ''' <summary>
    ''' Root is kept, so ApplyDefaults can be called straight after ClearAll to load the global
    ''' defaults again.
    ''' </summary>
    Public Sub ClearAll()
        Dim bFlag As Boolean = False
        AttributeBlocks.ClearAll()
        ' Design_ID and the fields below are inherited from the core design row.
        Design_ID = ""
        Design_Name = ""
        Design_Number = ""
        Design_Revision = ""
        Design_Version = ""
        Design_Status = ""
        Design_Type = ""
        Previous_Version_Name = ""
        Previous_Version_ID = ""
        Next_Version_ID = ""
        Source_Item_ID = ""
        Revised_By = ""
        Dim dtNow As Date
        ' dtNow is never assigned, so all three dates get the Date type's default value,
        ' Date.MinValue.
        Revised_Date = dtNow
        Approved_By = ""
        Approved_Date = dtNow
        Design_Contact = ""
        Design_Comments = ""
        Application_Name = ""
        Application_Version = ""
        Application_Comments = ""
        Estimated_Completion_Date = dtNow
        ' The four settings objects are replaced rather than emptied. Code that kept a reference
        ' to the old SheetArea or PlotDefaults still sees the old values.
        ParentInfo = Nothing
        SheetArea = Nothing
        PlotDefaults = Nothing
        xRefDefaults = Nothing
        ParentInfo = New PelnoRa.DORVODOR_ParentInfo
        SheetArea = New TORVEDOR_Common_SheetArea
        PlotDefaults = New TORVEDOR_Common_PlotSettings
        xRefDefaults = New TORVEDOR_Common_xRefDefaults
        Thumbnail_FileName = ""
        UnderChangeStatus = ""
        ' The passed root-file and sheet lists are emptied only when Root exists. Without a Root
        ' they are left as they are.
        If Not IsNothing(Root) Then
            Root.PassedObjects.RootFileList.ClearAll()
            Root.PassedObjects.SheetList.ClearAll()
        End If
    End Sub

End Class
