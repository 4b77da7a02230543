''' <summary>
''' Keeps the design's root files keyed by Root_File_ID and ties the sheet and xRef tables to them.
''' Add stamps each row with the design's ID and product ID, read through Root, so Root must be set
''' before the first Add. Remove cascades: matching sheets go first, then matching xRefs, and the
''' file row last. Each root file row builds its display name and relative path from its own file
''' path and the design ID it received on Add.
''' </summary>
Public Class TORVEDOR_TablesRootFiles
    Private cRows As New Collection
    Private oRoot As TORVEDOR_AutoCAD
    Dim Constants As DFMcore.TORVEDOR_Constants
    Friend Property Root() As TORVEDOR_AutoCAD
        Get
            Return oRoot
        End Get
        Set(ByVal Value As TORVEDOR_AutoCAD)
            oRoot = Value
        End Set
    End Property
    Public Sub Add(ByVal oRow As TORVEDOR_TablesRootFilesRow)
        oRow.Design_ID_Root = Root.Tables.Design.Design_ID
        ' Product_ID comes from the design's ParentInfo. Its setter is Friend, so outside callers
        ' cannot supply their own.
        oRow.Product_ID = Root.Tables.Design.ParentInfo.Product_ID
        cRows.Add(oRow, oRow.Root_File_ID)
    End Sub
    Public Sub Remove(ByVal sRootFileID As String)
        Dim iIndex As Integer = 1
        ' The index advances only when a row is kept, because removing a row moves the next one
        ' into its slot. For example, with sheets [A f1, B f1, C f2], removing f1 deletes A at 1,
        ' then B at 1, keeps C, and stops when the index reaches 2 and Count is 1.
        While iIndex <= Root.Tables.Sheets.Count 'Remove all layouts associated with RootFile
            If Root.Tables.Sheets(iIndex).Root_File_ID = sRootFileID Then
                Root.Tables.Sheets.Remove(Root.Tables.Sheets(iIndex).Sheet_Number)
            Else
                iIndex += 1
            End If
        End While
        iIndex = 1
        While iIndex <= Root.Tables.xRefs.Count 'Remove all xRefs associated with RootFile
            If Root.Tables.xRefs(iIndex).Root_File_ID = sRootFileID Then
                ' The key passed to Remove is the root file ID, an underscore, then the xRef ID.
                ' For example, "F1" and "X3" give "F1_X3".
                Root.Tables.xRefs.Remove(sRootFileID & "_" & Root.Tables.xRefs(iIndex).xRef_ID)
            Else
                iIndex += 1
            End If
        End While

        ' The file row goes last, so an ID with no file row still loses its sheets and xRefs
        ' before this call throws.
        cRows.Remove(sRootFileID)
    End Sub
    Public ReadOnly Property Count() As Integer
        Get
            Return cRows.Count()
        End Get
    End Property
    Default Public ReadOnly Property Row(ByVal iIndex As Integer) As TORVEDOR_TablesRootFilesRow
        Get
            Return cRows.Item(iIndex)
        End Get
    End Property
    Public ReadOnly Property Item(ByVal sRootFileID As String) As TORVEDOR_TablesRootFilesRow
        Get
            Return cRows.Item(sRootFileID)
        End Get
    End Property
    ''' <summary>
    ''' Unlike Remove, this leaves the sheet and xRef tables untouched.
    ''' </summary>
    Public Sub ClearAll()
        Dim iCount As Integer
        Dim iItemLoop As Integer
        iCount = cRows.Count()
        For iItemLoop = 1 To iCount
            cRows.Remove(1)
        Next
    End Sub
    Public Function GetEnumerator() As System.Collections.IEnumerator
        Return cRows.GetEnumerator
    End Function
End Class

Public Class TORVEDOR_TablesRootFilesRow
    Private sDesignID_Root As String
    Private sDesignID As String = ""
    Private sPlotStyleType As String = ""
    Private sProductID As String = ""
    Private sRootFileID As String = ""
    Private sRootFilePath As String = ""
    Private sRootFileHash As String = ""
    Dim Constants As DFMcore.TORVEDOR_Constants
    Dim Functions As New DFMcore.TORVEDOR_Functions
    Friend Property Design_ID_Root() As String
        Get
            Return sDesignID_Root
        End Get
        Set(ByVal Value As String)
            sDesignID_Root = Value
        End Set
    End Property
    Public ReadOnly Property Design_ID() As String
        Get
            Return Design_ID_Root
        End Get
    End Property
    Public Property Plot_Style_Type() As String
        Get
            Return sPlotStyleType
        End Get
        Set(ByVal Value As String)
            sPlotStyleType = Value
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
    Public Property Root_File_Path() As String
        Get
            Return sRootFilePath
        End Get
        Set(ByVal Value As String)
            sRootFilePath = Value
        End Set
    End Property
    Public Property Root_File_Hash() As String
        Get
            Return sRootFileHash
        End Get
        Set(ByVal Value As String)
            sRootFileHash = Value
        End Set
    End Property
    ''' <summary>
    ''' Returns an empty string when Root_File_Path is empty. Otherwise it returns only the part
    ''' after the last separator, such as "Plan.dwg".
    ''' </summary>
    Public Overrides Function ToString() As String
        Return IO.Path.GetFileName(Root_File_Path)
    End Function
    ''' <summary>
    ''' Filled by TORVEDOR_TablesRootFiles.Add from the design's ParentInfo.
    ''' </summary>
    Friend Property Product_ID() As String
        Get
            Return sProductID
        End Get
        Set(ByVal Value As String)
            sProductID = Value
        End Set
    End Property
    Public ReadOnly Property Relative_Path() As String
        Get
            ' With no file name the result is empty. Otherwise the design's relative path and the
            ' file name are joined with a backslash, ending in "\Plan.dwg" for that example.
            ' Design_ID is still Nothing if the row was never added.
            If ToString() = "" Then
                Return ""
            Else
                Return Functions.RelativeDesignPath(Design_ID) & "\" & ToString()
            End If
        End Get
    End Property
End Class
