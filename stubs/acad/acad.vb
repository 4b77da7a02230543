' Stand-in for the CAD program (acad.exe), the host whose VBA macro project quateNo.dvb drives
' TORVEDOR. It is NOT the CAD program, which is not rebuilt here: a small console program that
' does the macro's part and no more. It creates the object the way the macro does, with
' CreateObject("QuateNo.TORVEDOR_AutoCAD") (QuateNo.dll lies beside acad.exe), hands it what the
' CAD program knows (plot devices and styles, the drawing window, layout tabs, the xref list), read
' from acad.macro.xml beside it, makes the one call named on its command line and prints what comes
' back: the return value and the PassedObjects lists.
'
'   mono acad.exe NewDesign <name> <number> <project ID> <drawing file> <sheet number>...
'   mono acad.exe SelectDesigns | SelectSheets | SelectFileSheet | SelectProjects | ManageDefaults
'   mono acad.exe ManageDesign <design ID> | ManageSheet <design ID> <sheet number> | ManagexRefs
'   mono acad.exe CheckIn <design ID> | CheckOut | Format <date> <number>
'   mono acad.exe Settings <server URL> <user> <password> [BINARY|SOAP] | ExceptionLog <file.xml>
'
' NewDesign records a new design as the macro does; its project, portal and folder come from the
' data file's Project of that ID, and each sheet takes the layout tab of the same position. Format
' calls DFMcore's TORVEDOR_Functions_VB5, the macro's string and format helpers. Settings saves the
' document server's address and login in TORVEDOR.xml; ExceptionLog shows an exception log (a
' DataSet saved as XML, e.g. exceptionlog.xml beside acad.exe) in DFMcore's dlgViewDataset.

Module acad

    ''' <summary>
    ''' Runs the one command named by args(0). It exits with 2 for no arguments or an unknown
    ''' command, 1 when anything throws, and normally otherwise. The arguments after the command are
    ''' not counted, so a missing one throws IndexOutOfRangeException inside the Try and ends in
    ''' exit code 1.
    ''' </summary>
    Sub Main(ByVal args() As String)
        If args.Length = 0 Then
            Console.Error.WriteLine("usage: mono acad.exe <command> [arguments]  (see the top of acad.vb)")
            Environment.Exit(2)
        End If
        Try
            ' The object is held As Object, so every member used on it below is bound at run time.
            ' A misspelled or absent member throws only when it is reached, and the Catch turns
            ' that into exit code 1.
            Dim oTORVEDOR As Object = CreateObject("QuateNo.TORVEDOR_AutoCAD")
            Dim oMacro As New XmlDocument
            ' The data file is looked up in the program's own folder, not the current directory,
            ' so the command works from any working directory.
            oMacro.Load(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "acad.macro.xml"))

            ' What the CAD program hands over before each call.
            For Each oNode As XmlElement In oMacro.SelectNodes("/Macro/PlotDevice")
                ' These lists are filled before the Select Case, so every command, not only
                ' NewDesign, finds the data file's plot devices, plot styles and layout tabs
                ' already in PassedObjects.
                oTORVEDOR.PassedObjects.PlotDeviceList.Add(oNode.GetAttribute("Path"))
            Next
            For Each oNode As XmlElement In oMacro.SelectNodes("/Macro/PlotStyle")
                oTORVEDOR.PassedObjects.PlotStyleList.Add(oNode.GetAttribute("Path"))
            Next
            For Each oNode As XmlElement In oMacro.SelectNodes("/Macro/LayoutTab")
                oTORVEDOR.PassedObjects.LayoutModelTabList.Add(oNode.GetAttribute("Name"), oNode.GetAttribute("Handle"))
            Next
            ' A data file without a Window element leaves oWindow Nothing, and the next line
            ' throws NullReferenceException. A missing corner attribute gives "", and CDec throws
            ' InvalidCastException on it. The corner values are parsed in the current culture.
            Dim oWindow As XmlElement = oMacro.SelectSingleNode("/Macro/Window")
            oTORVEDOR.PassedObjects.Window.Corner_Bottom_LeftX = CDec(oWindow.GetAttribute("BottomLeftX"))
            oTORVEDOR.PassedObjects.Window.Corner_Bottom_LeftY = CDec(oWindow.GetAttribute("BottomLeftY"))
            oTORVEDOR.PassedObjects.Window.Corner_Top_RightX = CDec(oWindow.GetAttribute("TopRightX"))
            oTORVEDOR.PassedObjects.Window.Corner_Top_RightY = CDec(oWindow.GetAttribute("TopRightY"))

            Dim oResult As Object = Nothing
            Select Case args(0)
                Case "NewDesign"
                    ' The project is the one whose ID attribute equals the third argument. With no
                    ' match, oProject is Nothing and the first GetAttribute on it throws, so no
                    ' design is saved.
                    Dim oProject As XmlElement = oMacro.SelectSingleNode("/Macro/Project[@ID='" & args(3) & "']")
                    Dim oApplication As XmlElement = oMacro.SelectSingleNode("/Macro/Application")
                    Dim oDesign As Object = oTORVEDOR.Tables.Design
                    ' All four tables are emptied first, so rows left from an earlier load in the
                    ' same object cannot end up in the new design's XML.
                    oDesign.ClearAll()
                    oTORVEDOR.Tables.RootFiles.ClearAll()
                    oTORVEDOR.Tables.Sheets.ClearAll()
                    oTORVEDOR.Tables.xRefs.ClearAll("")
                    ' This GUID is the design's ID everywhere below: the folder contents row takes
                    ' it as ItemID, and it is the command's return value.
                    oDesign.Design_ID = Guid.NewGuid.ToString
                    oDesign.Design_Name = args(1)
                    oDesign.Design_Number = args(2)
                    oDesign.Design_Status = "New"
                    oDesign.Design_Source = "Design"
                    oDesign.Design_Type = "AutoCAD"
                    oDesign.UnderChangeStatus = "NotUnderChange"
                    oDesign.Application_Name = oApplication.GetAttribute("Name")
                    oDesign.Application_Version = oApplication.GetAttribute("Version")
                    oDesign.ParentInfo.LANLAREL_ID = oProject.GetAttribute("PortalID")
                    oDesign.ParentInfo.LANLAREL_DisplayName = oProject.GetAttribute("PortalName")
                    oDesign.ParentInfo.Product_ID = oProject.GetAttribute("ID")
                    oDesign.ParentInfo.Product_DisplayName = oProject.GetAttribute("Name")
                    oDesign.ParentInfo.Folder_ID = oProject.GetAttribute("FolderID")
                    oDesign.ParentInfo.Folder_DisplayName = oProject.GetAttribute("FolderName")
                    ' ApplyDefaults runs after the name, status, application and ParentInfo fields
                    ' are set, and DesignPath is read only after it.
                    oDesign.ApplyDefaults()

                    Dim oRootFile As Object = CreateObject("QuateNo.TORVEDOR_TablesRootFilesRow")
                    oRootFile.Root_File_ID = Guid.NewGuid.ToString
                    ' The path is joined with a backslash whatever the platform: DesignPath "D"
                    ' and drawing file "x.dwg" give "D\x.dwg".
                    oRootFile.Root_File_Path = oDesign.DesignPath & "\" & args(4)
                    oRootFile.Plot_Style_Type = oApplication.GetAttribute("PlotStyleType")
                    oTORVEDOR.Tables.RootFiles.Add(oRootFile)
                    ' Sheet numbers start at args(5), and the tab list is 1-based, so i - 4 pairs
                    ' args(5) with Row(1), args(6) with Row(2), and so on. Each sheet gets the
                    ' layout tab of the same position.
                    For i As Integer = 5 To args.Length - 1
                        Dim oTab As Object = oTORVEDOR.PassedObjects.LayoutModelTabList.Row(i - 4)
                        Dim oSheet As Object = CreateObject("QuateNo.TORVEDOR_TablesSheetsRow")
                        oSheet.Sheet_Number = args(i)
                        oSheet.Sheet_Description = oTab.Name
                        oSheet.Tab_ID = oTab.Handle
                        ' Each sheet is linked to the root file by its ID, so this must come after
                        ' the root file's ID is set.
                        oSheet.Root_File_ID = oRootFile.Root_File_ID
                        oTORVEDOR.Tables.Sheets.Add(oSheet)
                        oTORVEDOR.Tables.Sheets.ApplyDefaults(args(i))
                    Next
                    ' The design XML is saved before the design index is loaded and changed; the
                    ' index is saved on its own at the end.
                    oTORVEDOR.FileOps.SaveDesignXML()

                    ' The design index: the document, the project's folders and the folder's contents.
                    oTORVEDOR.FileOps.LoadDesignIndexXML()
                    oTORVEDOR.Tables.DesignIndex.Documents.Add(oDesign)
                    ' The prefix "Root" reads RootFolderID and RootFolderName, and the empty
                    ' prefix reads FolderID and FolderName. So the root folder is handled before
                    ' the project's folder, which names it as parent. A folder whose ID is already
                    ' in FolderTree is skipped, so a second design in the same project adds no
                    ' duplicate folder.
                    For Each sLevel As String In New String() {"Root", ""}
                        If Not oTORVEDOR.Tables.DesignIndex.FolderTree.Contains(oProject.GetAttribute(sLevel & "FolderID")) Then
                            Dim oFolder As Object = CreateObject("DFMcore.TORVEDOR_TablesFolderTreeRow")
                            oFolder.ChildFolderID = oProject.GetAttribute(sLevel & "FolderID")
                            oFolder.ChildFolderDisplayName = oProject.GetAttribute(sLevel & "FolderName")
                            oFolder.ChildFolderStatus = "Active"
                            ' Only the project's folder gets a parent; the root folder's
                            ' ParentFolderID is not set.
                            If sLevel = "" Then oFolder.ParentFolderID = oProject.GetAttribute("RootFolderID")
                            oFolder.ProductID = oProject.GetAttribute("ID")
                            ' New folders go to the end: with 3 folders already in the tree, this
                            ' one gets DisplayOrder 4.
                            oFolder.DisplayOrder = oTORVEDOR.Tables.DesignIndex.FolderTree.Count + 1
                            oTORVEDOR.Tables.DesignIndex.FolderTree.Add(oFolder)
                        End If
                    Next
                    Dim oContent As Object = CreateObject("DFMcore.TORVEDOR_TablesFolderContentsRow")
                    oContent.FolderID = oDesign.ParentInfo.Folder_ID
                    oContent.ItemID = oDesign.Design_ID
                    oContent.ProductID = oDesign.ParentInfo.Product_ID
                    ' The order counts only the items already in the design's folder: a folder
                    ' holding 2 items gives the new design 3.
                    oContent.DisplayOrder = oTORVEDOR.Tables.DesignIndex.FolderContents.GetFolderContents(oContent.FolderID).Count + 1
                    oTORVEDOR.Tables.DesignIndex.FolderContents.Add(oContent)
                    oTORVEDOR.FileOps.SaveDesignIndexXML()
                    oResult = oDesign.Design_ID
                Case "SelectDesigns"
                    oResult = oTORVEDOR.SelectDesigns()
                Case "SelectSheets"
                    oResult = oTORVEDOR.SelectSheets()
                Case "SelectFileSheet"
                    oResult = oTORVEDOR.SelectFileSheet()
                Case "SelectProjects"
                    oResult = oTORVEDOR.SelectProjects()
                Case "ManageDefaults"
                    oResult = oTORVEDOR.ManageDefaults()
                Case "ManageDesign"
                    oResult = oTORVEDOR.ManageDesign(args(1))
                Case "ManageSheet"
                    ' The design named by args(1) is loaded first, so ManageSheet works on that
                    ' design's sheets; CheckIn below does the same.
                    oTORVEDOR.FileOps.LoadDesignXML(args(1))
                    oResult = oTORVEDOR.ManageSheet(args(2))
                Case "ManagexRefs"
                    ' Unlike the lists filled above, the xRefs from the data file are passed only
                    ' for this command. xRef_Path and DWGpath both take the same Path attribute.
                    For Each oNode As XmlElement In oMacro.SelectNodes("/Macro/xRef")
                        Dim oxRef As Object = CreateObject("QuateNo.TORVEDOR_TablesXrefsRow")
                        oxRef.xRef_ID = oNode.GetAttribute("ID")
                        oxRef.Root_File_ID = oNode.GetAttribute("RootFileID")
                        oxRef.Type = oNode.GetAttribute("Type")
                        oxRef.SubType = oNode.GetAttribute("SubType")
                        oxRef.Handle = oNode.GetAttribute("Handle")
                        oxRef.xRef_Path = oNode.GetAttribute("Path")
                        oxRef.DWGpath = oNode.GetAttribute("Path")
                        oTORVEDOR.PassedObjects.xRefList.Add(oxRef)
                    Next
                    oResult = oTORVEDOR.ManagexRefs()
                Case "CheckIn"
                    Dim oManifest As Object = CreateObject("PelnoRa.DORVODOR_Manifest")
                    ' With no Manifest element in the data file, the CType gives Nothing and
                    ' GetAttribute throws.
                    oManifest.Default_Status = CType(oMacro.SelectSingleNode("/Macro/Manifest"), XmlElement).GetAttribute("DefaultStatus")
                    oTORVEDOR.FileOps.LoadDesignXML(args(1))
                    oResult = oTORVEDOR.CheckIn(oManifest)
                Case "CheckOut"
                    Dim oCheckOut As Object = oTORVEDOR.CheckOut()
                    ' The three fields of the returned object are joined into one line, and
                    ' concatenation turns a Nothing field into empty text.
                    oResult = "FormCancelled=" & oCheckOut.FormCancelled & " NewDesignID=" & oCheckOut.NewDesignID & " CachedFile=" & oCheckOut.CachedFile
                Case "Settings"
                    oTORVEDOR.Settings.Core.DORVODOR_URL = args(1)
                    oTORVEDOR.Settings.Core.UserName = args(2)
                    oTORVEDOR.Settings.Core.UserPassword = args(3)
                    ' The transport format is set only when a fifth argument is given; otherwise
                    ' the object's current value is saved unchanged.
                    If args.Length > 4 Then oTORVEDOR.Settings.Core.TransportFormat = args(4)
                    oTORVEDOR.FileOps.SaveSettingsXML()
                    oResult = oTORVEDOR.Settings.Core.DORVODOR_URL
                Case "ExceptionLog"
                    Dim oLog As New System.Data.DataSet
                    oLog.ReadXml(args(1))
                    Dim dlgLog As Object = CreateObject("DFMcore.dlgViewDataset")
                    dlgLog.Text = "LANLAREL Exception Log"
                    dlgLog.SourceDataset = oLog
                    dlgLog.SourceDatasetType = 1
                    dlgLog.RemoteObject = oTORVEDOR.Remote
                    oResult = dlgLog.ShowDialog()
                Case "Format"
                    Dim oVB5 As Object = CreateObject("DFMcore.TORVEDOR_Functions_VB5")
                    oResult = oVB5.FormatDateTime(CDate(args(1)), DateFormat.LongDate) & " | " & oVB5.FormatNumber(CDbl(args(2)), 2)
                Case Else
                    Console.Error.WriteLine("unknown command: " & args(0))
                    ' Environment.Exit ends the process here, so an unknown command prints none of
                    ' the lists below.
                    Environment.Exit(2)
            End Select

            ' What comes back.
            Dim oPassed As Object = oTORVEDOR.PassedObjects
            ' CStr of a Nothing result gives Nothing, which the concatenation treats as empty
            ' text, so such a command prints "returned: " with nothing after it.
            Console.WriteLine(args(0) & " returned: " & CStr(oResult))
            Console.WriteLine("Designs: " & oPassed.DesignList.Count)
            ' Every list is read from Row(1) through Row(Count), the same 1-based numbering that
            ' NewDesign relies on for layout tabs.
            For i As Integer = 1 To oPassed.DesignList.Count
                Console.WriteLine("  " & oPassed.DesignList.Row(i).Design_ID & " | " & oPassed.DesignList.Row(i).Design_Name & " | " & oPassed.DesignList.Row(i).Design_Number)
            Next
            Console.WriteLine("Sheets: " & oPassed.SheetList.Count)
            For i As Integer = 1 To oPassed.SheetList.Count
                Console.WriteLine("  " & oPassed.SheetList.Row(i).Sheet_Number & " | " & oPassed.SheetList.Row(i).Sheet_Description & " | design " & oPassed.SheetList.Row(i).Design_ID)
            Next
            Console.WriteLine("Root files: " & oPassed.RootFileList.Count)
            For i As Integer = 1 To oPassed.RootFileList.Count
                Console.WriteLine("  " & oPassed.RootFileList.Row(i).Root_File_Path & " | design " & oPassed.RootFileList.Row(i).Design_ID)
            Next
            Console.WriteLine("Projects: " & oPassed.ProjectList.Count)
            For i As Integer = 1 To oPassed.ProjectList.Count
                Console.WriteLine("  " & oPassed.ProjectList.Row(i).ID & " | " & oPassed.ProjectList.Row(i).DisplayName)
            Next
            Console.WriteLine("xRefs: " & oPassed.xRefList.Count)
            For i As Integer = 1 To oPassed.xRefList.Count
                Console.WriteLine("  " & oPassed.xRefList.Row(i).xRef_ID & " | " & oPassed.xRefList.Row(i).Type & " | " & oPassed.xRefList.Row(i).xRef_Path & " | project " & oPassed.xRefList.Row(i).xRefProjectName & " (" & oPassed.xRefList.Row(i).xRefProjectGUID & ")")
            Next
        Catch ex As Exception
            ' ex.ToString carries the exception type, message, inner exceptions and stack trace,
            ' all written to standard error.
            Console.Error.WriteLine(args(0) & " failed: " & ex.ToString)
            Environment.Exit(1)
        End Try
    End Sub

End Module
