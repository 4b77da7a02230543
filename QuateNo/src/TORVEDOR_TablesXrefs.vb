''' <summary>
''' Keeps an in-memory table of external reference rows for the design reached through Root, and
''' also defines the row class those entries use. Root must be set before Add or ApplyDefaults,
''' because both read the design's IDs and defaults through it. Add stamps each row with the design
''' and product IDs and stores it under a combined key. ClearAll empties the table, or only the rows
''' for one root file. ApplyDefaults fills each row's project name and GUID according to its Type,
''' and each row derives Relative_Path from that GUID.
''' </summary>
Public Class TORVEDOR_TablesXrefs
    ''' <summary>
    ''' A VB Collection holds the rows, so positions are 1-based and each row is keyed by
    ''' Root_File_ID, an underscore and xRef_ID.
    ''' </summary>
    Private cRows As New Collection
    Private oRoot As TORVEDOR_AutoCAD
    Private Constants As DFMcore.TORVEDOR_Constants
    
#Region "PROPERTIES"
    Friend Property Root() As TORVEDOR_AutoCAD
        Get
            Return oRoot
        End Get
        Set(ByVal Value As TORVEDOR_AutoCAD)
            oRoot = Value
        End Set
    End Property
#End Region
    
#Region "ADD / REMOVE"
    Public Sub Add(ByVal oRow As TORVEDOR_TablesXrefsRow)
        ' Any IDs already on the row are overwritten with those of Root's design.
        oRow.Design_ID_Root = Root.Tables.Design.Design_ID
        oRow.Product_ID = Root.Tables.Design.ParentInfo.Product_ID
        ' Root_File_ID "F1" and xRef_ID "X7" give the key "F1_X7". Adding a second row with the
        ' same pair makes Collection.Add throw an ArgumentException.
        cRows.Add(oRow, oRow.Root_File_ID & "_" & oRow.xRef_ID)
    End Sub
    ''' <summary>
    ''' The argument must use the combined key format from Add, not a bare xref ID.
    ''' </summary>
    Public Sub Remove(ByVal sRootFileID_xRefID As String)
        cRows.Remove(sRootFileID_xRefID)
    End Sub
#End Region
    
#Region "ACCESS"
    Public ReadOnly Property Count() As Integer
        Get
            Return cRows.Count
        End Get
    End Property
    ''' <summary>
    ''' The index is 1-based, running from 1 to Count.
    ''' </summary>
    Default Public ReadOnly Property Row(ByVal iIndex As Integer) As TORVEDOR_TablesXrefsRow
        Get
            Return cRows(iIndex)
        End Get
    End Property
    ''' <summary>
    ''' The lookup goes by collection key, so it expects the Root_File_ID_xRef_ID form that Add
    ''' builds.
    ''' </summary>
    Public ReadOnly Property Item(ByVal sXrefID As String) As TORVEDOR_TablesXrefsRow
        Get
            Return cRows(sXrefID)
        End Get
    End Property
#End Region
    
#Region "METHODS"
    ''' <summary>
    ''' A blank or whitespace-only argument removes every row. Otherwise only rows whose
    ''' Root_File_ID equals the argument are removed, and the GoTo labels implement a while loop
    ''' over k.
    ''' </summary>
    Public Sub ClearAll(Optional ByVal sRootFileID As String = "")
        Dim k As Integer = 1
        If sRootFileID.Trim <> "" Then GoTo LOOPCHECK
LOOPSTART:
        ' The For bound is read once at the start, so removing index 1 that many times empties the
        ' collection.
        For k = 1 To cRows.Count
            cRows.Remove(1)
        Next
        GoTo LOOPEND

LOOP1:
        ' After a removal the next row shifts into position k, so k advances only when nothing was
        ' removed. For example, with rows A, B, A and argument "A", row 1 is removed, leaving B,
        ' A. B stays and k becomes 2, then A is removed, leaving only B.
        If CType(cRows(k), TORVEDOR_TablesXrefsRow).Root_File_ID = sRootFileID Then cRows.Remove(k) Else k += 1

LOOPCHECK:
        If k <= cRows.Count Then GoTo LOOP1
LOOPEND:
    End Sub

    ''' <summary>
    ''' An argument of 0 processes every row, while any other value processes only that 1-based row.
    ''' A Type other than the four listed leaves the row's project fields unchanged.
    ''' </summary>
    Public Sub ApplyDefaults(Optional ByVal iSingleRow As Integer = 0)
        Dim i As Integer
        Dim kStart As Integer, kStop As Integer
        If iSingleRow = 0 Then kStart = 1 : kStop = Count Else kStart = iSingleRow : kStop = iSingleRow
        For i = kStart To kStop
            Select Case Me.Row(i).Type
                Case "DWG"
                    Me.Row(i).xRefProjectName = Root.Tables.Design.xRefDefaults.DWG_ProjectName
                    Me.Row(i).xRefProjectGUID = Root.Tables.Design.xRefDefaults.DWG_ProjectGUID
                Case "Font"
                    Me.Row(i).xRefProjectName = Root.Tables.Design.xRefDefaults.Font_FontMap_ProjectName
                    Me.Row(i).xRefProjectGUID = Root.Tables.Design.xRefDefaults.Font_FontMap_ProjectGUID
                Case "Plot"
                    Me.Row(i).xRefProjectName = Root.Tables.Design.xRefDefaults.PlotConfiguration_PlotStyle_ProjectName
                    Me.Row(i).xRefProjectGUID = Root.Tables.Design.xRefDefaults.PlotConfiguration_PlotStyle_ProjectGUID
                Case "Raster"
                    Me.Row(i).xRefProjectName = Root.Tables.Design.xRefDefaults.Images_OLE_ProjectName
                    Me.Row(i).xRefProjectGUID = Root.Tables.Design.xRefDefaults.Images_OLE_ProjectGUID
            End Select
        Next
    End Sub
#End Region
    
#Region "IENumberable Support"
    ''' <summary>
    ''' Exposes the collection's enumerator so callers can iterate the rows with For Each.
    ''' </summary>
    Public Function GetEnumerator() As System.Collections.IEnumerator
        Return cRows.GetEnumerator
    End Function
#End Region
    
End Class

''' <summary>
''' Holds one external reference's fields as plain strings. Most fields start empty, but
''' sDesignID_Root and sTag start as Nothing until assigned.
''' </summary>
Public Class TORVEDOR_TablesXrefsRow
    Private sDesignID_Root As String
    Private sDesignID As String = ""
    Private sProductID As String = ""
    Private sDWGpath As String = ""
    Private sHandle As String = ""
    Private sxRefProjectName As String = ""
    Private sxRefProjectGUID As String = ""
    Private sRootFileID As String = ""
    Private sSubType As String = ""
    Private sType As String = ""
    Private sXrefID As String = ""
    Private sXrefPath As String = ""
    Private sXrefHash As String = ""
    Private Constants As DFMcore.TORVEDOR_Constants
    Private Functions As New DFMcore.TORVEDOR_Functions
    Private sTag As String
    
#Region "PROPERTIES"
    Friend Property Design_ID_Root() As String
        Get
            Return sDesignID_Root
        End Get
        Set(ByVal Value As String)
            sDesignID_Root = Value
        End Set
    End Property
    ''' <summary>
    ''' Returns the root design ID that Add stamped onto the row.
    ''' </summary>
    Public ReadOnly Property Design_ID() As String
        Get
            Return Design_ID_Root
        End Get
    End Property
    Public Property DWGpath() As String
        Get
            Return sDWGpath
        End Get
        Set(ByVal Value As String)
            sDWGpath = Value
        End Set
    End Property
    Public Property Handle() As String
        Get
            Return sHandle
        End Get
        Set(ByVal Value As String)
            sHandle = Value
        End Set
    End Property
    Public Property xRefProjectName() As String
        Get
            Return sxRefProjectName
        End Get
        Set(ByVal Value As String)
            sxRefProjectName = Value
        End Set
    End Property
    Public Property xRefProjectGUID() As String
        Get
            Return sxRefProjectGUID
        End Get
        Set(ByVal Value As String)
            sxRefProjectGUID = Value
        End Set
    End Property
    Public Property Root_File_ID() As String
        Get
            Return sRootFileID
        End Get
        Set(ByVal Value As String)
            sRootFileID = Value
        End Set
    End Property
    Public Property SubType() As String
        Get
            Return sSubType
        End Get
        Set(ByVal Value As String)
            sSubType = Value
        End Set
    End Property
    Public Property Type() As String
        Get
            Return sType
        End Get
        Set(ByVal Value As String)
            sType = Value
        End Set
    End Property
    Public Property xRef_ID() As String
        Get
            Return sXrefID
        End Get
        Set(ByVal Value As String)
            sXrefID = Value
        End Set
    End Property
    Public Property xRef_Path() As String
        Get
            Return sXrefPath
        End Get
        Set(ByVal Value As String)
            sXrefPath = Value
        End Set
    End Property
    Public Property xRef_Hash() As String
        Get
            Return sXrefHash
        End Get
        Set(ByVal Value As String)
            sXrefHash = Value
        End Set
    End Property
    Public Property Tag() As String
        Get
            Return sTag
        End Get
        Set(ByVal Value As String)
            sTag = Value
        End Set
    End Property
#End Region
    
#Region "METHODS"
    ''' <summary>
    ''' Yields only the file name of xRef_Path, so "C:\a\b.dwg" gives "b.dwg".
    ''' </summary>
    Public Overrides Function ToString() As String
        Return System.IO.Path.GetFileName(xRef_Path)
    End Function
#End Region
    
#Region "FRIEND"
    Friend Property Product_ID() As String
        Get
            Return sProductID
        End Get
        Set(ByVal Value As String)
            sProductID = Value
        End Set
    End Property
#End Region
    
    ''' <summary>
    ''' The GUID picks the base folder. "Local" uses the design's own path, "" or "New" gives no
    ''' path, and any other GUID uses xRef_ID's path. For example, GUID "Local" with path
    ''' "C:\a\b.dwg" gives RelativeDesignPath(Design_ID) &amp; "\b.dwg".
    ''' </summary>
    Public ReadOnly Property Relative_Path() As String
        Get
            ' A row with no file name in its xref path has no relative path.
            If ToString = "" Then Return ""
            
            Select Case sxRefProjectGUID
                Case "Local" : Return Functions.RelativeDesignPath(Design_ID) & "\" & ToString
                Case "", "New" : Return ""
                Case Else : Return Functions.RelativeDesignPath(xRef_ID) & "\" & ToString
            End Select
            
        End Get
    End Property
    
End Class
