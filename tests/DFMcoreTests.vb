Imports DFMcore

''' <summary>
''' Tests of the alert dialog and the archive helpers, both called through the shared
''' TORVEDOR_Functions class.
''' </summary>
Public Class DFMcoreTests
    <Fact>
    Public Sub ShowAlertReturnsTheCaptionOfTheButtonClicked()
        ' The handler is queued before ShowAlert because the call only returns once a button on
        ' the alert has been clicked; btn2 carries the second caption passed in.
        OnNextForm(Of frmShowAlert)(Sub(f) f.btn2.PerformClick())
        Assert.Equal("Start Over", TORVEDOR_Functions.ShowAlert("Resume the upload?", "Previous Upload Detected", "Resume", "Start Over", "", 1, 0))
    End Sub

    <Fact>
    Public Sub ArchiveMadeWithAPasswordOpensOnlyWithIt()
        Dim sRoot As String = UseFreshFolder()
        ' The nested sub folder checks that the archive keeps relative folder paths, not just the
        ' files at the top level.
        System.IO.Directory.CreateDirectory(sRoot & "/design/sub")
        System.IO.File.WriteAllText(sRoot & "/design/Design.xml", "<x/>")
        System.IO.File.WriteAllText(sRoot & "/design/sub/inner.txt", "inner")
        TORVEDOR_Functions.ZipDirectory(sRoot & "/locked.zip", sRoot & "/design", True, "secret", False)
        ' Any exception type is accepted, since only the refusal of a wrong password matters here.
        Assert.ThrowsAny(Of Exception)(Sub() TORVEDOR_Functions.UnZip(sRoot & "/locked.zip", sRoot & "/wrong", "other"))
        TORVEDOR_Functions.UnZip(sRoot & "/locked.zip", sRoot & "/right", "secret")
        ' inner.txt lands under right/sub, not right/design/sub, so entries are stored relative to
        ' the zipped folder itself.
        Assert.Equal("inner", System.IO.File.ReadAllText(sRoot & "/right/sub/inner.txt"))
    End Sub
End Class

Public Class DFMcoreSettingsAndIndexTests
    Private Shared Function SettingsFile() As String
        ' GetFullPath resolves the fixed storage folder on the current platform before the file
        ' name is appended.
        Return System.IO.Path.GetFullPath("C:\TORVEDOR Storage") & "\TORVEDOR.xml"
    End Function

    <Fact>
    Public Sub SettingsAreSavedAndLoadedWithThePasswordEncrypted()
        ' The fresh folder holds no settings file, so constructing the object must create one, as
        ' the next assert checks.
        UseFreshFolder()
        Dim oFirst As New QuateNo.TORVEDOR_AutoCAD
        Assert.True(System.IO.File.Exists(SettingsFile()))
        oFirst.Settings.Core.UserName = "designer"
        oFirst.Settings.Core.UserPassword = "drafting"
        oFirst.Settings.Core.Timeout = 30000
        oFirst.FileOps.SaveSettingsXML()
        ' Only the encrypted form of the password may appear in the saved file.
        Assert.DoesNotContain("drafting", System.IO.File.ReadAllText(SettingsFile()))

        ' A second instance reads the file written above, so the asserts prove the round trip,
        ' including decrypting the password.
        Dim oSecond As New QuateNo.TORVEDOR_AutoCAD
        Assert.Equal("designer", oSecond.Settings.Core.UserName)
        Assert.Equal("drafting", oSecond.Settings.Core.UserPassword)
        Assert.Equal(30000, oSecond.Settings.Core.Timeout)
    End Sub

    <Fact>
    Public Sub AnOlderSettingsFileGivesEmptyValuesForItsMissingColumns()
        UseFreshFolder()
        ' The storage folder is created here because the file is written before any object exists
        ' to create it.
        System.IO.Directory.CreateDirectory(System.IO.Path.GetFullPath("C:\TORVEDOR Storage"))
        ' No XMLVersion, Timeout, PacketSize or TransportFormat column; the password is still plain.
        System.IO.File.WriteAllText(SettingsFile(), "<TORVEDORSettings><Settings><User_Name>designer</User_Name>" &
                                    "<User_Password>drafting</User_Password></Settings><DORVODOR_Servers><Display_Name>Main</Display_Name>" &
                                    "<UserPassword>plain</UserPassword></DORVODOR_Servers></TORVEDORSettings>")
        ' Values absent from the file come back as defaults (Timeout 60000, PacketSize 50000,
        ' TransportFormat BINARY), and passwords stored as plain text are read as they are.
        Dim o As New QuateNo.TORVEDOR_AutoCAD
        Assert.Equal("drafting", o.Settings.Core.UserPassword)
        ' Row is one-based, so Row(1) is the single Main server entry.
        Assert.Equal("plain", o.Settings.Core.DORVODOR_Servers.Row(1).UserPassword)
        Assert.Equal(60000, o.Settings.Core.Timeout)
        Assert.Equal(50000, o.Settings.Core.PacketSize)
        Assert.Equal("BINARY", o.Settings.Core.TransportFormat)
        Assert.EndsWith("DesignSpace", o.Settings.Core.DesignSpacePath)
    End Sub

    ''' <summary>
    ''' Adds a row to the in-memory design index only; nothing reaches disk unless the caller saves
    ''' the index. Design_Type is always AutoCAD and the product display name is "Product " plus the
    ''' ID.
    ''' </summary>
    Private Shared Sub AddDesign(ByVal o As QuateNo.TORVEDOR_AutoCAD, ByVal sID As String, ByVal sName As String, ByVal sSource As String, ByVal sStatus As String, ByVal sProductID As String)
        Dim oDesign As New QuateNo.TORVEDOR_TablesDesignsRow
        oDesign.Design_ID = sID
        oDesign.Design_Name = sName
        oDesign.Design_Source = sSource
        oDesign.Design_Status = sStatus
        oDesign.Design_Type = "AutoCAD"
        oDesign.ParentInfo.Product_ID = sProductID
        oDesign.ParentInfo.Product_DisplayName = "Product " & sProductID
        o.Tables.DesignIndex.Documents.Add(oDesign)
    End Sub

    <Fact>
    Public Sub DesignIndexIsSavedAndLoadedAgain()
        UseFreshFolder()
        Dim oFirst As New QuateNo.TORVEDOR_AutoCAD
        ' Loading first means the row below is added to the index read from the fresh folder and
        ' saved together with it.
        oFirst.FileOps.LoadDesignIndexXML()
        AddDesign(oFirst, "D1", "Bracket", "Design", "New", "P1")
        oFirst.FileOps.SaveDesignIndexXML()

        Dim oSecond As New QuateNo.TORVEDOR_AutoCAD
        oSecond.FileOps.LoadDesignIndexXML()
        ' Saving stamps the index with XMLVersion 2.4, the version read back here.
        Assert.Equal("2.4", oSecond.Tables.DesignIndex.XMLVersion)
        Assert.Equal("Bracket", oSecond.Tables.DesignIndex.Documents.Item("D1").Design_Name)
        ' Parent_Product_Name joins the product display name and " -on- "; with nothing else set,
        ' "Product P1" gives "Product P1 -on- ".
        Assert.Equal("Product P1 -on- ", oSecond.Tables.DesignIndex.Documents.Item("D1").Parent_Product_Name)
    End Sub

    ''' <summary>
    ''' Both an older (2.1) and a newer (3.0) version are refused with message code TORVEDOR_071,
    ''' while 2.4 loads in the test above.
    ''' </summary>
    <Theory>
    <InlineData("2.1")>
    <InlineData("3.0")>
    Public Sub DesignIndexOfAnIncompatibleVersionIsRefused(ByVal sVersion As String)
        UseFreshFolder()
        Dim o As New QuateNo.TORVEDOR_AutoCAD
        ' The design space folder is created here so the index file can be written into it whether
        ' or not the constructor made it.
        System.IO.Directory.CreateDirectory(o.FileOps.DesignSpacePath)
        System.IO.File.WriteAllText(o.FileOps.DesignSpacePath & "\DesignIndex.xml",
                                    "<TORVEDORDesignIndex><Settings><XMLVersion>" & sVersion & "</XMLVersion></Settings></TORVEDORDesignIndex>")
        Dim ex As Exception = Assert.ThrowsAny(Of Exception)(Sub() o.FileOps.LoadDesignIndexXML())
        Assert.Contains("TORVEDOR_071", ex.Message)
    End Sub

    <Fact>
    Public Sub DocumentListsFilterBySourceStatusProductAndName()
        UseFreshFolder()
        Dim o As New QuateNo.TORVEDOR_AutoCAD
        AddDesign(o, "D1", "Bracket", "Design", "New", "P1")
        AddDesign(o, "D2", "Bolt", "Design", "In", "P1")
        AddDesign(o, "D3", "Base plate", "xRef", "In", "P2")
        AddDesign(o, "D4", "Shared sheet", "Share File", "Out", "P2")
        Dim oDocuments As DFMcore.TORVEDOR_TablesDocuments = o.Tables.DesignIndex.Documents

        ' 1 (source Design) + 8 (In) + 16 (New), sorted by name.
        Dim oList As DFMcore.TORVEDOR_ListDesign = oDocuments.GetDocumentList(1 + 8 + 16, 1)
        ' D1 (New) and D2 (In) are the only designs with source Design; sorting by name then puts
        ' Bolt before Bracket.
        Assert.Equal(2, oList.Count)
        Assert.Equal("Bolt", oList.Row(1).Design_Name)
        ' Only D4 passes both the product P2 filter and the name filter; "shared" matches "Shared
        ' sheet" even though the case differs.
        Assert.Equal(1, oDocuments.GetDocumentList(2 + 4, 0, "P2", "", "shared").Count)
        ' A flag value of 0 applies no filter, so all four designs return.
        Assert.Equal(4, oDocuments.GetDocumentList(0, 0).Count)
        ' The four designs belong to two products, P1 and P2, so the project list has two entries.
        Assert.Equal(2, oDocuments.GetProjectList(0, 2).Count)
    End Sub
End Class
