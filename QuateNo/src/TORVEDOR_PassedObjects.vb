Option Strict On
Option Explicit On
Imports System.IO
Public Class TORVEDOR_PassedObjects

    '----------------------------------------
    ' Allows the temporary storage of the 
    ' current selected design, the selected 
    ' tables which will have data deleted and refilled, 
    ' and the table containing the parent
    ' project(s) from the main DesignIndex table.
    '
    ' The tables sent by the collection 
    ' classes to be modified and then passed 
    ' down to Save[CollectionClass]XML.
    ' We want these tables inside the object so
    ' that they can be used later, but these 
    ' classes should be used for temporary operations.
    '---------------------------------------
    Public DesignList As DFMcore.TORVEDOR_ListDesign

    Public SheetList As TORVEDOR_TablesSheets
    Public RootFileList As TORVEDOR_TablesRootFiles
    Public xRefList As TORVEDOR_TablesXrefs

    Public ProjectList As DFMcore.TORVEDOR_List
    Public PlotDeviceList As TORVEDOR_PassedObjectsPlotDevices
    Public LayoutModelTabList As TORVEDOR_PassedObjectsLayoutModelTabs
    Public PlotStyleList As TORVEDOR_PassedObjectsPlotStyles
    Public Window As TORVEDOR_PassedObjectsWindow

    Private oParent As TORVEDOR_AutoCAD
    Friend Property Parent() As TORVEDOR_AutoCAD
        Get
            Return oParent
        End Get
        Set(ByVal Value As TORVEDOR_AutoCAD)
            oParent = Value
            ' Setting Parent passes the same root to the sheet, root file and xref tables. The
            ' constructor creates those tables first, so this setter never meets a Nothing
            ' table. The other lists here do not receive the root.
            SheetList.Root = Value
            RootFileList.Root = Value
            xRefList.Root = Value
        End Set
    End Property

    '-----------------------------
    ' Constructor
    ' Simply create the classes which we'll need during the run:
    Friend Sub New()
        ' Every list is created here, so callers can clear or fill any member without a
        ' Nothing check. The Window object is shared, so values set by one form remain for the
        ' next form until overwritten.
        DesignList = New DFMcore.TORVEDOR_ListDesign()

        SheetList = New TORVEDOR_TablesSheets()
        RootFileList = New TORVEDOR_TablesRootFiles()
        xRefList = New TORVEDOR_TablesXrefs()

        ProjectList = New DFMcore.TORVEDOR_List
        PlotDeviceList = New TORVEDOR_PassedObjectsPlotDevices
        LayoutModelTabList = New TORVEDOR_PassedObjectsLayoutModelTabs
        PlotStyleList = New TORVEDOR_PassedObjectsPlotStyles

        Window = New TORVEDOR_PassedObjectsWindow()
    End Sub

End Class

''' <summary>
''' Layout and model tabs are keyed by handle. The underlying VB Collection uses 1-based indexes
''' and compares keys without regard to case.
''' </summary>
Public Class TORVEDOR_PassedObjectsLayoutModelTabs
    ' This is the internal collection of rows:
    Private cRows As New Collection

    Sub New()
    End Sub
    ' Add:
    Sub Add(ByVal sName As String, ByVal sHandle As String)
        Dim oRow As New TORVEDOR_PassedObjectsLayoutModelTabsRow()

        oRow.Name = sName
        oRow.Handle = sHandle

        ' Unlike the plot lists, a duplicate handle is not caught, so the Collection's
        ' exception reaches the caller.
        cRows.Add(oRow, sHandle, Nothing, Nothing)
    End Sub
    ' Remove:
    Sub Remove(ByVal sHandle As String)
        ' Throws if no row has this handle.
        cRows.Remove(sHandle)
    End Sub
    ' Count:
    ReadOnly Property Count() As Integer
        Get
            Return cRows.Count
        End Get
    End Property
    ' Return a different row by the row index:
    Default ReadOnly Property Row(ByVal iIndex As Integer) As TORVEDOR_PassedObjectsLayoutModelTabsRow
        Get
            ' The index is 1-based: 1 through Count.
            Return DirectCast(cRows(iIndex), TORVEDOR_PassedObjectsLayoutModelTabsRow)
        End Get
    End Property
    ' Return a different row by the handle reference:
    ReadOnly Property Item(ByVal sHandle As String) As TORVEDOR_PassedObjectsLayoutModelTabsRow
        Get
            Try
                ' A missing handle returns a new blank row rather than Nothing. Callers can
                ' tell a miss only by its empty Name and Handle.
                Return DirectCast(cRows(sHandle), TORVEDOR_PassedObjectsLayoutModelTabsRow)
            Catch ex As Exception
                Return New TORVEDOR_PassedObjectsLayoutModelTabsRow()
            End Try
        End Get
    End Property

    ''' <summary>
    ''' The upper bound is read once, before any removal. Each pass removes item 1 while the
    ''' remaining items shift down, so the list empties after Count passes. Removing item iLoop
    ''' instead would skip every other row.
    ''' </summary>
    Sub ClearAll()
        Dim iLoop As Integer

        For iLoop = 1 To cRows.Count
            cRows.Remove(1)
        Next
    End Sub
    ' GetEnumerator allows use of FOR...EACH
    Function GetEnumerator() As System.Collections.IEnumerator
        Return cRows.GetEnumerator
    End Function
End Class
Public Class TORVEDOR_PassedObjectsLayoutModelTabsRow
    Private sName As String = ""
    Private sHandle As String = ""

    Public Overrides Function ToString() As String
        Return sName
    End Function

    Public Property Name() As String
        Get
            Return sName
        End Get
        Set(ByVal Value As String)
            sName = Value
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
End Class


'----------------------------------------
' A collection class to hold passed plot devices.
'----------------------------------------
Public Class TORVEDOR_PassedObjectsPlotDevices
    ' This is the internal collection of rows:
    Private cRows As New Collection

    Sub New()
    End Sub
    ' Add:
    Sub Add(ByVal sFullPath As String)
        Dim oRow As New TORVEDOR_PassedObjectsPlotRows()

        oRow.FullPath = sFullPath
        oRow.FileName = Path.GetFileName(sFullPath)

        ' A duplicate key is swallowed here, so adding the same file name twice leaves one row
        ' and raises no error.
        Try
            cRows.Add(oRow, oRow.FileName, Nothing, Nothing)
        Catch e As Exception

        End Try

        oRow = Nothing
    End Sub
    ' Remove:
    Sub Remove(ByVal sFullPath As String)
        cRows.Remove(Path.GetFileName(sFullPath))
    End Sub
    ' Count:
    ReadOnly Property Count() As Integer
        Get
            Return cRows.Count
        End Get
    End Property
    ' Return a different row by the row index:
    Default ReadOnly Property Row(ByVal iIndex As Integer) As TORVEDOR_PassedObjectsPlotRows
        Get
            ' The index is 1-based: 1 through Count.
            Return DirectCast(cRows(iIndex), TORVEDOR_PassedObjectsPlotRows)
        End Get
    End Property
    ' Return a different row by the file name reference:
    ReadOnly Property Item(ByVal sFileName As String) As TORVEDOR_PassedObjectsPlotRows
        Get
            Try
                ' A missing file name returns a new row with an empty FileName and FullPath
                ' rather than Nothing.
                Return DirectCast(cRows(sFileName), TORVEDOR_PassedObjectsPlotRows)
            Catch ex As Exception
                Return New TORVEDOR_PassedObjectsPlotRows()
            End Try
        End Get
    End Property

    ''' <summary>
    ''' The bound is fixed at the start and item 1 is removed each time, so every row goes.
    ''' </summary>
    Sub ClearAll()
        Dim iLoop As Integer

        For iLoop = 1 To cRows.Count
            cRows.Remove(1)
        Next
    End Sub
    ' GetEnumerator allows use of FOR...EACH
    Function GetEnumerator() As System.Collections.IEnumerator
        Return cRows.GetEnumerator
    End Function
End Class
''' <summary>
''' Plot devices and plot styles share this row type.
''' </summary>
Public Class TORVEDOR_PassedObjectsPlotRows
    Private sFileName As String = ""
    Private sFullPath As String = ""

    Public Overrides Function ToString() As String
        Return sFileName
    End Function

    Public Property FileName() As String
        Get
            Return sFileName
        End Get
        Set(ByVal Value As String)
            sFileName = Value
        End Set
    End Property
    Public Property FullPath() As String
        Get
            Return sFullPath
        End Get
        Set(ByVal Value As String)
            sFullPath = Value
        End Set
    End Property
End Class

'----------------------------------------
' A collection class to hold passed plot styles.
'----------------------------------------
Public Class TORVEDOR_PassedObjectsPlotStyles
    ' This is the internal collection of rows:
    Private cRows As New Collection

    Sub New()
    End Sub
    ' Add:
    Sub Add(ByVal sFullPath As String)
        Dim oRow As New TORVEDOR_PassedObjectsPlotRows()

        oRow.FullPath = sFullPath
        oRow.FileName = Path.GetFileName(sFullPath)

        Try
            cRows.Add(oRow, oRow.FileName, Nothing, Nothing)
        Catch e As Exception

        End Try

        oRow = Nothing
    End Sub
    ' Remove:
    Sub Remove(ByVal sFullPath As String)
        cRows.Remove(Path.GetFileName(sFullPath))
    End Sub
    ' Count:
    ReadOnly Property Count() As Integer
        Get
            Return cRows.Count
        End Get
    End Property
    ' Return a different row by the row index:
    Default ReadOnly Property Row(ByVal iIndex As Integer) As TORVEDOR_PassedObjectsPlotRows
        Get
            Return DirectCast(cRows(iIndex), TORVEDOR_PassedObjectsPlotRows)
        End Get
    End Property
    ' Return a different row by the file name reference:
    ReadOnly Property Item(ByVal sFileName As String) As TORVEDOR_PassedObjectsPlotRows
        Get
            Try
                Return DirectCast(cRows(sFileName), TORVEDOR_PassedObjectsPlotRows)
            Catch ex As Exception
                Return New TORVEDOR_PassedObjectsPlotRows()
            End Try
        End Get
    End Property

    ''' <summary>
    ''' The bound is fixed at the start and item 1 is removed each time, so every row goes.
    ''' </summary>
    Sub ClearAll()
        Dim iLoop As Integer

        For iLoop = 1 To cRows.Count
            cRows.Remove(1)
        Next
    End Sub
    ' GetEnumerator allows use of FOR...EACH
    Function GetEnumerator() As System.Collections.IEnumerator
        Return cRows.GetEnumerator
    End Function
End Class

' this is used to hold Viewport objects passed
' between forms.
Public Class TORVEDOR_PassedObjectsWindow
    Private dCornerBottomLeftX As Decimal = 0
    Private dCornerBottomLeftY As Decimal = 0
    Private dCornerTopRightX As Decimal = 0
    Private dCornerTopRightY As Decimal = 0

    Public Property Corner_Bottom_LeftX() As Decimal
        Get
            Return dCornerBottomLeftX
        End Get
        Set(ByVal Value As Decimal)
            dCornerBottomLeftX = Value
        End Set
    End Property
    Public Property Corner_Bottom_LeftY() As Decimal
        Get
            Return dCornerBottomLeftY
        End Get
        Set(ByVal Value As Decimal)
            dCornerBottomLeftY = Value
        End Set
    End Property

    Public Property Corner_Top_RightX() As Decimal
        Get
            Return dCornerTopRightX
        End Get
        Set(ByVal Value As Decimal)
            dCornerTopRightX = Value
        End Set
    End Property
    Public Property Corner_Top_RightY() As Decimal
        Get
            Return dCornerTopRightY
        End Get
        Set(ByVal Value As Decimal)
            dCornerTopRightY = Value
        End Set
    End Property
End Class
