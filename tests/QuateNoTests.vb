Imports DFMcore
Imports QuateNo

''' <summary>
''' QuateNo's local commands through TORVEDOR_AutoCAD as the CAD macro uses it, with its dialogs
''' driven through their controls, then the rules those commands rest on; the format helpers at the end.
''' </summary>
Public Class QuateNoTests
    ''' <summary>
    ''' Records a new design as the macro does: the design with one root file and sheets S1 and S2,
    ''' saved in Design.xml and entered in the design index in project sProductID, in its folder sProductID & "-F".
    ''' </summary>
    Private Function RecordDesign(ByVal oAcad As TORVEDOR_AutoCAD, ByVal sName As String, Optional ByVal sProductID As String = "PRJ-101") As String
        ' Tables.Design is one row held by the object and reused on each call, so it, the root
        ' files and the sheets are cleared first; otherwise a second design would carry the first
        ' one's sheets.
        Dim oDesign As TORVEDOR_TablesDesignsRow = oAcad.Tables.Design
        oDesign.ClearAll()
        oAcad.Tables.RootFiles.ClearAll()
        oAcad.Tables.Sheets.ClearAll()
        ' A new GUID per call keeps two designs recorded by one object from sharing an ID.
        oDesign.Design_ID = Guid.NewGuid.ToString
        oDesign.Design_Name = sName
        oDesign.Design_Status = "New"
        oDesign.Design_Source = "Design"
        oDesign.Design_Type = "AutoCAD"
        oDesign.ParentInfo.Product_ID = sProductID
        oDesign.ParentInfo.Product_DisplayName = "Project " & sProductID
        oDesign.ParentInfo.Folder_ID = sProductID & "-F"
        ' DesignPath depends on Design_ID, set above; a later test shows the file then sits at
        ' "\<ID>\Deck.dwg" under the design space.
        oAcad.Tables.RootFiles.Add(New TORVEDOR_TablesRootFilesRow With {.Root_File_ID = "R1", .Root_File_Path = oDesign.DesignPath & "\" & sName & ".dwg", .Plot_Style_Type = "CTB"})
        For Each sSheet As String In {"S1", "S2"}
            oAcad.Tables.Sheets.Add(New TORVEDOR_TablesSheetsRow With {.Sheet_Number = sSheet, .Root_File_ID = "R1", .Sheet_Description = sName & " " & sSheet})
        Next
        ' Design.xml is written from the tables filled above, before the index is touched.
        oAcad.FileOps.SaveDesignXML()
        ' The index is reloaded from disk so designs recorded earlier, by this object or another,
        ' stay in it when it is saved below.
        oAcad.FileOps.LoadDesignIndexXML()
        With oAcad.Tables.DesignIndex
            .Documents.Add(oDesign)
            ' A project's folder nodes are added once: the project node and its child folder
            ' sProductID-F. Later designs in the same project add only a folder contents row.
            If Not .FolderTree.Contains(sProductID) Then
                .FolderTree.Add(New TORVEDOR_TablesFolderTreeRow With {.ChildFolderID = sProductID, .ChildFolderStatus = "Active", .ProductID = sProductID})
                .FolderTree.Add(New TORVEDOR_TablesFolderTreeRow With {.ChildFolderID = sProductID & "-F", .ChildFolderStatus = "Active", .ParentFolderID = sProductID, .ProductID = sProductID})
            End If
            ' DisplayOrder is "1" for every design recorded here.
            .FolderContents.Add(New TORVEDOR_TablesFolderContentsRow With {.FolderID = sProductID & "-F", .ItemID = oDesign.Design_ID, .ProductID = sProductID, .DisplayOrder = "1"})
        End With
        oAcad.FileOps.SaveDesignIndexXML()
        Return oDesign.Design_ID
    End Function

    ''' <summary>Opens the folder of project sProductID and focuses the design sDesignID in it.</summary>
    Private Sub PickDesign(ByVal f As frmSelectByType, ByVal sDesignID As String, Optional ByVal sProductID As String = "PRJ-101")
        ' The folder node is focused before the design is looked up in the item tree, the order in
        ' which a user opens a folder and then picks from it.
        f.tvwFolders.FocusedNode = f.tvwFolders.FindNodeByKeyID(sProductID & "-F")
        f.tvwItems.FocusedNode = f.tvwItems.FindNodeByKeyID(sDesignID)
    End Sub

    <Fact>
    Public Sub CreatingTheObjectMakesSettingsAndDefaultsWhenMissingAndLoadsThemWhenPresent()
        ' The fresh folder holds no settings, so constructing the object must write both
        ' TORVEDOR.xml and TORVEDOR_acad.xml.
        UseFreshFolder()
        Dim oAcad As New TORVEDOR_AutoCAD
        Dim sRoot As String = IO.Path.GetFullPath("C:\TORVEDOR Storage")
        Assert.True(IO.File.Exists(sRoot & "\TORVEDOR.xml") AndAlso IO.File.Exists(sRoot & "\TORVEDOR_acad.xml"))
        oAcad.Settings.Core.UserName = "designer"
        ' Settings and defaults are saved by separate calls into the two files, and the new object
        ' below reads both back.
        oAcad.FileOps.SaveSettingsXML()
        oAcad.Settings.Defaults.DefaultStatus = "Draft"
        oAcad.FileOps.SaveDefaultsXML()
        Dim oAgain As New TORVEDOR_AutoCAD
        Assert.Equal("designer", oAgain.Settings.Core.UserName)
        Assert.Equal("Draft", oAgain.Settings.Defaults.DefaultStatus)
        ' With no path set, the design space defaults to DesignSpace under the storage folder.
        Assert.Equal(sRoot & "\DesignSpace", oAgain.FileOps.DesignSpacePath)
    End Sub

    <Fact>
    Public Sub RecordedDesignIsSavedInDesignXmlAndTheDesignIndex()
        UseFreshFolder()
        ' Recording through one object and reading through another proves the values come from the
        ' files, not from memory.
        Dim sID As String = RecordDesign(New TORVEDOR_AutoCAD, "Deck")
        Dim oAcad As New TORVEDOR_AutoCAD
        oAcad.FileOps.LoadDesignXML(sID)
        Assert.Equal("Deck", oAcad.Tables.Design.Design_Name)
        Assert.Equal("Deck S2", oAcad.Tables.Sheets.Item("S2").Sheet_Description)
        ' The root file's full path, design space & "\" & ID & "\Deck.dwg", is kept relative to
        ' the design space as "\<ID>\Deck.dwg".
        Assert.Equal("\" & sID & "\Deck.dwg", oAcad.Tables.RootFiles.Item("R1").Relative_Path)
        oAcad.FileOps.LoadDesignIndexXML()
        Assert.Equal("Project PRJ-101 -on- ", oAcad.Tables.DesignIndex.Documents.Item(sID).Parent_Product_Name)
        ' GetFolderContents lists the items of folder PRJ-101-F; its first row is the design just
        ' recorded.
        Assert.Equal(sID, oAcad.Tables.DesignIndex.FolderContents.GetFolderContents("PRJ-101-F").Row(1).ID)
    End Sub

    <Fact>
    Public Sub SelectDesignsReturnsTheDesignPicked()
        UseFreshFolder()
        Dim oAcad As New TORVEDOR_AutoCAD
        ' Two designs in the same project make sure the picked one, Piers, is returned rather than
        ' the first one listed.
        RecordDesign(oAcad, "Deck")
        Dim sID As String = RecordDesign(oAcad, "Piers")
        ' The handler is queued before SelectDesigns, which shows the dialog and only returns
        ' after Select closes it.
        OnNextForm(Of frmSelectByType)(Sub(f)
                                           PickDesign(f, sID)
                                           f.btnSelect.PerformClick()
                                       End Sub)
        ' True means a selection was made; the picked designs land in PassedObjects.DesignList.
        Assert.True(oAcad.SelectDesigns())
        Assert.Equal(1, oAcad.PassedObjects.DesignList.Count)
        Assert.Equal("Piers", oAcad.PassedObjects.DesignList.Row(1).Design_Name)
    End Sub

    <Fact>
    Public Sub SelectSheetsReturnsTheSheetPicked()
        UseFreshFolder()
        Dim oAcad As New TORVEDOR_AutoCAD
        Dim sID As String = RecordDesign(oAcad, "Deck")
        RecordDesign(oAcad, "Piers")
        OnNextForm(Of frmSelectByType)(Sub(f)
                                           PickDesign(f, sID)
                                           ' The sheet tree's Nodes collection is zero-based, so
                                           ' Nodes(1) is the second sheet, S2, whose description
                                           ' is "Deck S2".
                                           f.tvwSheets.FocusedNode = f.tvwSheets.Nodes(1)
                                           f.btnSelect.PerformClick()
                                       End Sub)
        Assert.True(oAcad.SelectSheets())
        Assert.Equal("Deck S2", oAcad.PassedObjects.SheetList.Row(1).Sheet_Description)
        ' Each returned sheet row carries the ID of the design it came from.
        Assert.Equal(sID, oAcad.PassedObjects.SheetList.Row(1).Design_ID)
    End Sub

    <Fact>
    Public Sub SelectFileSheetPreviewsTheDrawingAndReturnsTheRootFile()
        UseFreshFolder()
        Dim oAcad As New TORVEDOR_AutoCAD
        Dim sID As String = RecordDesign(oAcad, "Deck")
        Dim sDrawing As String = oAcad.FileOps.DesignSpacePath & "\" & sID & "\Deck.dwg"
        ' The drawing is written at the root file path so the dialog has a file to preview; the
        ' dialog keeps the previewed file's path in fraPreview.Tag.
        IO.File.WriteAllText(sDrawing, "AC1015 drawing without a preview")
        Dim sPreview As String = ""
        OnNextForm(Of frmSelectByType)(Sub(f)
                                           PickDesign(f, sID)
                                           sPreview = CStr(f.fraPreview.Tag)
                                           f.btnSelect.PerformClick()
                                       End Sub)
        Assert.True(oAcad.SelectFileSheet())
        Assert.Equal(sDrawing, sPreview)
        ' SelectFileSheet returns the root file with no sheet, and the root file row's ToString
        ' gives only its file name.
        Assert.Equal(0, oAcad.PassedObjects.SheetList.Count)
        Assert.Equal("Deck.dwg", oAcad.PassedObjects.RootFileList.Row(1).ToString)
    End Sub

    <Fact>
    Public Sub SelectProjectsReturnsTheProjectPicked()
        UseFreshFolder()
        Dim oAcad As New TORVEDOR_AutoCAD
        RecordDesign(oAcad, "Deck")
        RecordDesign(oAcad, "Pumps", "PRJ-201")
        OnNextForm(Of frmSelectProjects)(Sub(f)
                                             ' There is one entry per project, each shown as its
                                             ' display name followed by " -on- ".
                                             Assert.Equal(2, f.lstProjects.Items.Count)
                                             ' The selection is cleared first so only PRJ-201 is
                                             ' selected, whatever the dialog selected on opening.
                                             f.lstProjects.ClearSelected()
                                             f.lstProjects.SelectedIndex = f.lstProjects.FindStringExact("Project PRJ-201 -on- ")
                                             f.btnSelect.PerformClick()
                                         End Sub)
        Assert.True(oAcad.SelectProjects())
        Assert.Equal(1, oAcad.PassedObjects.ProjectList.Count)
        Assert.Equal("PRJ-201", oAcad.PassedObjects.ProjectList.Row(1).ID)
    End Sub

    <Fact>
    Public Sub ManageDefaultsSavesTheDefaults()
        UseFreshFolder()
        Dim oAcad As New TORVEDOR_AutoCAD
        ' The plotters offered in the dialog come from PlotDeviceList, which is filled before the
        ' dialog opens.
        oAcad.PassedObjects.PlotDeviceList.Add("C:\Plotters\DWF6 ePlot.pc3")
        oAcad.PassedObjects.PlotDeviceList.Add("C:\Plotters\Office Laser.pc3")
        oAcad.PassedObjects.Window.Corner_Top_RightX = 420
        OnNextForm(Of frmManageDefaults)(Sub(f)
                                             ' Index 2 picks Office Laser.pc3, the second device
                                             ' added, so the combo holds one entry ahead of the
                                             ' devices; only the device's file name is saved.
                                             f.cboPrintablePlotter.SelectedIndex = 2
                                             f.cmbDefaultStatus.SelectedItem = "Draft"
                                             ' The Window button takes the area from
                                             ' PassedObjects.Window, so the 420 set above reaches
                                             ' Corner_Top_RightX.
                                             f.btnWindow.PerformClick()
                                             ' Focus enters the box before it is cleared and moves
                                             ' to OK before the click, so the empty text goes
                                             ' through the box's focus handling and is saved as 0.
                                             f.txtBottomLeftX.Select()
                                             f.txtBottomLeftX.Text = ""
                                             f.btnOK.Select()
                                             f.btnOK.PerformClick()
                                         End Sub)
        Assert.True(oAcad.ManageDefaults())
        ' A new object reads the defaults from file, which proves ManageDefaults saved them.
        Dim oDefaults As TORVEDOR_Defaults = New TORVEDOR_AutoCAD().Settings.Defaults
        Assert.Equal("Office Laser.pc3", oDefaults.PlotDefaults.Printable_Monochrome_PlotDevice)
        Assert.Equal("Draft", oDefaults.DefaultStatus)
        Assert.Equal("Window", oDefaults.SheetArea.Sheet_Area)
        Assert.Equal(420D, oDefaults.SheetArea.Corner_Top_RightX)
        Assert.Equal(0D, oDefaults.SheetArea.Corner_Bottom_LeftX)
    End Sub

    <Fact>
    Public Sub ManageDesignSavesDesignXmlAndSyncsTheDesignIndex()
        UseFreshFolder()
        Dim sID As String = RecordDesign(New TORVEDOR_AutoCAD, "Deck")
        Dim oAcad As New TORVEDOR_AutoCAD
        oAcad.FileOps.LoadDesignXML(sID)
        ' The plot device is saved before the dialog opens, so the later check shows ManageDesign
        ' keeps what Design.xml already held alongside its own edits.
        oAcad.Tables.Design.PlotDefaults.Printable_Monochrome_PlotDevice = "Site Plotter.pc3"
        oAcad.FileOps.SaveDesignXML()
        OnNextForm(Of frmManageDesign)(Sub(f)
                                           Assert.Equal("Deck", f.txtDesignName.Text)
                                           f.txtDesignName.Text = "Deck West"
                                           f.txtDesignRevision.Text = "B"
                                           f.btnOK.PerformClick()
                                       End Sub)
        ' ManageDesign writes the edited name and revision both to Design.xml and to the design's
        ' entry in the index.
        Assert.True(oAcad.ManageDesign(sID))
        Dim oAgain As New TORVEDOR_AutoCAD
        oAgain.FileOps.LoadDesignXML(sID)
        Assert.Equal("Deck West", oAgain.Tables.Design.Design_Name)
        Assert.Equal("Site Plotter.pc3", oAgain.Tables.Design.PlotDefaults.Printable_Monochrome_PlotDevice)
        oAgain.FileOps.LoadDesignIndexXML()
        Assert.Equal("Deck West", oAgain.Tables.DesignIndex.Documents.Item(sID).Design_Name)
        Assert.Equal("B", oAgain.Tables.DesignIndex.Documents.Item(sID).Design_Revision)
    End Sub

    <Fact>
    Public Sub ManageSheetSavesTheSheetOfTheLoadedDesign()
        UseFreshFolder()
        Dim oAcad As New TORVEDOR_AutoCAD
        Dim sID As String = RecordDesign(oAcad, "Deck")
        ' The second value, 3A, is what ends up in the sheet's Tab_ID.
        oAcad.PassedObjects.LayoutModelTabList.Add("Sections", "3A")
        OnNextForm(Of frmManageSheet)(Sub(f)
                                          Assert.Equal("Deck S2", f.txtSheetDescription.Text)
                                          f.txtSheetDescription.Text = "Cross sections"
                                          ' Index 1 selects the Sections tab added above, so the
                                          ' combo holds one entry ahead of the passed tabs.
                                          f.cboLayoutModelTab.SelectedIndex = 1
                                          f.btnOK.PerformClick()
                                      End Sub)
        ' ManageSheet works on the design that RecordDesign left in this object's tables, so no
        ' LoadDesignXML is needed first.
        Assert.True(oAcad.ManageSheet("S2"))
        Dim oAgain As New TORVEDOR_AutoCAD
        oAgain.FileOps.LoadDesignXML(sID)
        Assert.Equal("Cross sections", oAgain.Tables.Sheets.Item("S2").Sheet_Description)
        Assert.Equal("3A", oAgain.Tables.Sheets.Item("S2").Tab_ID)
    End Sub

    <Fact>
    Public Sub ManagexRefsWritesTheGridBackToTheXrefList()
        UseFreshFolder()
        Dim oAcad As New TORVEDOR_AutoCAD
        oAcad.PassedObjects.xRefList.Add(New TORVEDOR_TablesXrefsRow With {.xRef_ID = "X1", .Root_File_ID = "R1", .Type = "DWG", .xRef_Path = "C:\Work\site.dwg"})
        OnNextForm(Of frmManagexRef)(Sub(f)
                                         ' Grid column 0 shows xRef_Path; columns 3 and 4 are
                                         ' written back as the project name and project GUID.
                                         Assert.Equal("C:\Work\site.dwg", f.dgXref(0, 0))
                                         f.dgXref(0, 3) = "Pump Station"
                                         f.dgXref(0, 4) = "PRJ-201"
                                         f.btnOK.PerformClick()
                                     End Sub)
        Assert.True(oAcad.ManagexRefs())
        ' Only the in-memory xRef list is checked; nothing is reloaded from file.
        Assert.Equal("Pump Station", oAcad.PassedObjects.xRefList.Row(1).xRefProjectName)
        Assert.Equal("PRJ-201", oAcad.PassedObjects.xRefList.Row(1).xRefProjectGUID)
    End Sub

    <Fact>
    Public Sub ManageDesignRefusesABlankNameAndCancelLeavesTheDesignAsSaved()
        UseFreshFolder()
        Dim oAcad As New TORVEDOR_AutoCAD
        Dim sID As String = RecordDesign(oAcad, "Deck")
        Dim bStillOpen As Boolean
        OnNextForm(Of frmManageDesign)(Sub(f)
                                           f.txtDesignName.Text = ""
                                           ' A blank name keeps the dialog open after OK; Cancel
                                           ' then closes it, so ManageDesign returns False and
                                           ' Design.xml keeps "Deck".
                                           f.btnOK.PerformClick()
                                           bStillOpen = f.Visible
                                           f.btnCancel.PerformClick()
                                       End Sub)
        Assert.False(oAcad.ManageDesign(sID))
        Assert.True(bStillOpen)
        oAcad.FileOps.LoadDesignXML(sID)
        Assert.Equal("Deck", oAcad.Tables.Design.Design_Name)
    End Sub

    <Fact>
    Public Sub ManageDesignWithoutADesignSaysSo()
        UseFreshFolder()
        Dim oAcad As New TORVEDOR_AutoCAD
        Dim sAlert As String = ""
        OnNextForm(Of frmShowAlert)(Sub(a)
                                        sAlert = a.Text
                                        ' The design dialog still opens after the alert, so its
                                        ' handler is queued inside the alert handler, before btn1
                                        ' closes the alert.
                                        OnNextForm(Of frmManageDesign)(Sub(f) f.btnCancel.PerformClick())
                                        a.btn1.PerformClick()
                                    End Sub)
        Assert.False(oAcad.ManageDesign(""))
        Assert.Equal("No Design Selected", sAlert)
    End Sub

    <Fact>
    Public Sub ManageDesignLeavesTheIndexAloneWhenTheSyncIsSuppressed()
        UseFreshFolder()
        Dim oAcad As New TORVEDOR_AutoCAD
        Dim sID As String = RecordDesign(oAcad, "Deck")
        OnNextForm(Of frmManageDesign)(Sub(f)
                                           f.txtDesignName.Text = "Deck West"
                                           f.btnOK.PerformClick()
                                       End Sub)
        ' True as the second argument skips syncing the index, so the index keeps "Deck" while
        ' Design.xml has "Deck West".
        Assert.True(oAcad.ManageDesign(sID, True))
        oAcad.FileOps.LoadDesignIndexXML()
        Assert.Equal("Deck", oAcad.Tables.DesignIndex.Documents.Item(sID).Design_Name)
        oAcad.FileOps.LoadDesignXML(sID)
        Assert.Equal("Deck West", oAcad.Tables.Design.Design_Name)
    End Sub

    <Fact>
    Public Sub SelectDesignsOverAnIncompatibleIndexSaysSoAndReturnsNothing()
        UseFreshFolder()
        Dim oAcad As New TORVEDOR_AutoCAD
        RecordDesign(oAcad, "Deck")
        Dim sIndex As String = oAcad.FileOps.DesignSpacePath & "\DesignIndex.xml"
        ' Only the XMLVersion text is changed, to 3.0, and the rest of the saved index is left as
        ' it was.
        IO.File.WriteAllText(sIndex, IO.File.ReadAllText(sIndex).Replace("<XMLVersion>2.4</XMLVersion>", "<XMLVersion>3.0</XMLVersion>"))
        Dim sMessage As String = ""
        OnNextForm(Of frmShowMessage)(Sub(m)
                                          sMessage = m.Text
                                          m.btnOne.PerformClick()
                                      End Sub)
        ' LoadDesignIndexXML throws on such a version, but SelectDesigns reports it in an
        ' Incompatible Cache message and returns False.
        Assert.False(oAcad.SelectDesigns())
        Assert.Equal("Incompatible Cache", sMessage)
    End Sub

    <Fact>
    Public Sub FormatHelpersFormatAsTheMacroAsks()
        Dim oVB5 As New TORVEDOR_Functions_VB5
        ' The expected text is built with the current culture's N2 format, so the separators match
        ' on any culture: -1234.5 becomes 1234.5 with two decimals, in parentheses.
        Assert.Equal("(" & (1234.5).ToString("N2") & ")", oVB5.FormatNumber(-1234.5, 2, TriState.True, TriState.True, TriState.True))
    End Sub
End Class
