Imports System.IO
Imports System.Reflection
Imports DevExpress.XtraTreeList
Imports DFMcore
Imports QuateNo

''' <summary>
''' The client side against the stand-in document server, which each test starts on a free
''' loopback port over a copy of the sample catalogue and stops at its end.
''' </summary>
Public Class RemoteTests
    Implements IDisposable

    ''' <summary>
    ''' Server process for the current test. StartServer replaces it after the upload test kills it,
    ''' so Dispose acts on whichever process was started last.
    ''' </summary>
    Private oServer As Process
    ''' <summary>
    ''' Folder the server is given as its data root. Tests read its Catalogue.xml, uploads/, files/
    ''' and cache/ directly to check what the server did.
    ''' </summary>
    Private ReadOnly sData As String
    Private ReadOnly sServer As String
    ''' <summary>
    ''' Port fixed once per test, so a restarted server comes back at the same sURL that existing
    ''' clients still hold.
    ''' </summary>
    Private ReadOnly iPort As Integer
    Private ReadOnly sURL As String

    Public Sub New()
        Dim sRoot As String = UseFreshFolder()
        ' Walks four folders up from the test assembly's folder to reach the repository root. For
        ' example, from <repo>/tests/bin/Debug/net48 it lands on <repo>.
        Dim sRepository As String = Path.GetFullPath(Path.Combine(Path.GetDirectoryName(GetType(RemoteTests).Assembly.Location), "../../../.."))
        sServer = Path.Combine(sRepository, "stubs/DORVODORServer/bin/Debug/net48/DORVODORServer.exe")
        sData = Path.Combine(sRoot, "server")
        Directory.CreateDirectory(sData)
        ' Each test gets its own copy of the sample catalogue, so server-side edits never reach
        ' the sample or another test.
        File.Copy(Path.Combine(sRepository, "stubs/DORVODORServer/sample/Catalogue.xml"), Path.Combine(sData, "Catalogue.xml"))
        ' Binding to port 0 lets the operating system pick a free loopback port. Its number is
        ' read back before the listener is released for the server to take.
        Dim oListener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        oListener.Start()
        iPort = CType(oListener.LocalEndpoint, Net.IPEndPoint).Port
        oListener.Stop()
        sURL = "http://127.0.0.1:" & iPort & "/DORVODOR"
        StartServer()
    End Sub

    Private Sub StartServer()
        ' Arguments are the executable, then the port, then the data folder. Both paths are
        ' wrapped in quotes so spaces in them survive.
        Dim oStart As New ProcessStartInfo("mono", """" & sServer & """ " & iPort & " """ & sData & """")
        oStart.UseShellExecute = False
        oStart.RedirectStandardOutput = True
        oServer = Process.Start(oStart)
        ' Blocks until the server writes its first line of output, so the constructor and the
        ' upload test's restart return only after the server has said something.
        oServer.StandardOutput.ReadLine()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' WaitForExit after Kill ensures the process has ended before the next test starts its own
        ' server.
        oServer.Kill()
        oServer.WaitForExit()
    End Sub

    ''' <summary>
    ''' Late-bound through CreateObject, so members such as Settings.Core and Tables are resolved at
    ''' run time. Only the password varies, which lets the login test pass a wrong one.
    ''' </summary>
    Private Function NewTORVEDOR(Optional ByVal sPassword As String = "drafting") As Object
        Dim oTORVEDOR As Object = CreateObject("QuateNo.TORVEDOR_AutoCAD")
        oTORVEDOR.Settings.Core.DORVODOR_URL = sURL
        oTORVEDOR.Settings.Core.UserName = "designer"
        oTORVEDOR.Settings.Core.UserPassword = sPassword
        Return oTORVEDOR
    End Function

    ''' <summary>
    ''' The client that TORVEDOR_Core.Remote makes, over these settings.
    ''' </summary>
    Private Function NewRemote() As TORVEDOR_Remote
        ' Same URL and credentials as NewTORVEDOR's default, so both client paths log in as the
        ' same user.
        Dim oSettings As New TORVEDOR_CoreSettings With {.DORVODOR_URL = sURL, .UserName = "designer", .UserPassword = "drafting"}
        Return New TORVEDOR_Remote(oSettings, "key")
    End Function

    ''' <summary>
    ''' Reloads the catalogue on every call, so each assertion sees the server's latest write.
    ''' Returns Nothing when no Item has that ID.
    ''' </summary>
    Private Function ServerItem(ByVal sID As String) As Xml.XmlElement
        Dim oCatalogue As New Xml.XmlDocument
        oCatalogue.Load(Path.Combine(sData, "Catalogue.xml"))
        ' The ID is pasted into the XPath unescaped. Callers pass GUIDs, which contain no quotes.
        Return CType(oCatalogue.SelectSingleNode("//Item[@ID='" & sID & "']"), Xml.XmlElement)
    End Function

    ''' <summary>
    ''' Presses a mouse button on the node's cell, as the user does.
    ''' </summary>
    Private Shared Sub ClickNode(ByVal oTree As TreeList, ByVal sText As String, ByVal eButton As MouseButtons)
        ' Scans every pixel row down the tree's horizontal middle. Only rows currently visible
        ' inside the control's height can be found.
        For y As Integer = 0 To oTree.Height - 1
            Dim oHit As TreeListHitInfo = oTree.CalcHitInfo(New Point(oTree.Width \ 2, y))
            ' Column 2 holds the text matched here. The checkout test reads the same column from
            ' FocusedNode.
            If oHit.HitInfoType = HitInfoType.Cell AndAlso CStr(oHit.Node.GetValue(2)) = sText Then
                ' OnMouseDown is protected, so it is invoked by reflection with a one-click event
                ' at the matched point. This lets the tree do its own hit-testing and focusing.
                GetType(TreeList).GetMethod("OnMouseDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(oTree, {New MouseEventArgs(eButton, 1, oTree.Width \ 2, y, 0)})
                Return
            End If
        Next
        ' The folder test relies on this throw to show that a deleted folder is no longer listed.
        Throw New Exception("'" & sText & "' is not shown.")
    End Sub

    ''' <summary>
    ''' Queues the answer for the next input box. It must be called before the step that opens that
    ''' box, because that step blocks in the box's modal loop.
    ''' </summary>
    Private Shared Sub Answer(ByVal sText As String)
        OnNextForm(Of frmShowInputBox)(Sub(f)
                                           f.txtInput.Text = sText
                                           f.btnOK.PerformClick()
                                       End Sub)
    End Sub

    ''' <summary>
    ''' Runs oAction on the next folder dialog (the form that shows a folder tree), as OnNextForm does.
    ''' </summary>
    Private Shared Sub OnNextFolderDialog(ByVal oAction As Action(Of Form))
        ' A folder dialog has no form type of its own to match, so it is found by polling every 50
        ' ms for a visible form that holds a TreeView.
        Dim oTimer As New Timer With {.Interval = 50}
        AddHandler oTimer.Tick, Sub()
                                    Dim oForm As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Visible AndAlso f.Controls.OfType(Of TreeView)().Any())
                                    If oForm Is Nothing Then Return
                                    ' The timer is stopped before the action runs, so the action
                                    ' runs once even if it opens further dialogs.
                                    oTimer.Stop()
                                    oTimer.Dispose()
                                    oAction(oForm)
                                End Sub
        oTimer.Start()
    End Sub

    <Fact>
    Public Sub DesignCheckedInComesBackCheckedOutUnderANewID()
        Dim oTORVEDOR As Object = NewTORVEDOR()
        Dim oDesign As Object = oTORVEDOR.Tables.Design
        Dim sDesignID As String = Guid.NewGuid.ToString
        oDesign.Design_ID = sDesignID
        oDesign.Design_Name = "Deck Plan"
        oDesign.Design_Source = "Design"
        oDesign.Design_Type = "AutoCAD"
        oDesign.ParentInfo.Folder_ID = "FLD-105"
        ' The root file lives in the design's own folder. Both sheets refer to it through
        ' Root_File_ID "R1".
        Dim oRootFile As New TORVEDOR_TablesRootFilesRow With {.Root_File_ID = "R1", .Root_File_Path = oDesign.DesignPath & "\deck.dwg"}
        oTORVEDOR.Tables.RootFiles.Add(oRootFile)
        For Each sSheet As String In {"A-101", "A-102"}
            oTORVEDOR.Tables.Sheets.Add(New TORVEDOR_TablesSheetsRow With {.Sheet_Number = sSheet, .Root_File_ID = "R1"})
        Next
        oTORVEDOR.FileOps.SaveDesignXML()
        File.WriteAllText(oDesign.DesignPath & "\deck.dwg", "drawing")
        oTORVEDOR.FileOps.LoadDesignIndexXML()
        ' The design is added to the local index so check-in treats it as a known document.
        oTORVEDOR.Tables.DesignIndex.Documents.Add(oDesign)
        oTORVEDOR.FileOps.SaveDesignIndexXML()

        Assert.True(oTORVEDOR.CheckIn(New PelnoRa.DORVODOR_Manifest))
        ' Check-in must have placed the item under the folder set in ParentInfo.Folder_ID.
        Assert.Equal("FLD-105", CType(ServerItem(sDesignID).ParentNode, Xml.XmlElement).GetAttribute("ID"))

        Dim sItems As String = ""
        Dim sAlert As String = ""
        ' Every dialog handler is queued before CheckOut, which blocks in the selection form until
        ' btnSelect closes it.
        OnNextForm(Of frmRemoteSelectByType)(
            Sub(f)
                f.cboPortals.SelectedIndex = 1
                ' Queued before the project is picked, because picking it opens the password
                ' prompt. The first answer is refused, which raises the alert.
                Answer("depot")
                OnNextForm(Of frmShowAlert)(Sub(a)
                                                sAlert = a.Text
                                                ' The second answer is queued only inside the alert
                                                ' handler. Queued earlier, it could fire on the
                                                ' first prompt as well.
                                                Answer("Depot42")
                                                a.btn1.PerformClick()
                                            End Sub)
                f.cboProjects.SelectedIndex = 1
                ClickNode(f.tvwFolders, "Drawings", MouseButtons.Left)
                ClickNode(f.tvwItems, "Deck Plan", MouseButtons.Left)
                ' Records the path as the form shows it, for comparison after the dialog has
                ' closed.
                sItems = f.cboPortals.Text & "/" & f.cboProjects.Text & "/" & CStr(f.tvwFolders.FocusedNode.GetValue(2)) & "/" & CStr(f.tvwItems.FocusedNode.GetValue(2))
                f.btnSelect.PerformClick()
            End Sub)
        Dim oResult As TORVEDOR_CheckOutResult = oTORVEDOR.CheckOut()

        Assert.Equal("Northwind Engineering/Depot Extension/Drawings/Deck Plan", sItems)
        Assert.Equal("Invalid Project Password", sAlert)
        Assert.False(oResult.FormCancelled)
        ' The server records the new version's ID on the old item, and the client must report that
        ' same ID.
        Assert.Equal(oResult.NewDesignID, ServerItem(sDesignID).GetAttribute("NextVersionId"))
        oTORVEDOR.FileOps.LoadDesignXML(oResult.NewDesignID)
        ' The checked-out copy links back to the checked-in design and carries its two sheets and
        ' drawing file.
        Assert.Equal(sDesignID, oTORVEDOR.Tables.Design.Previous_Version_ID)
        Assert.Equal(2, oTORVEDOR.Tables.Sheets.Count)
        Assert.True(File.Exists(oTORVEDOR.Tables.Design.DesignPath & "\deck.dwg"))
        oTORVEDOR.FileOps.LoadDesignIndexXML()
        Assert.True(oTORVEDOR.Tables.DesignIndex.Documents.Contains(oResult.NewDesignID))
    End Sub

    <Fact>
    Public Sub FolderMenuAddsRenamesAndDeletesFoldersOnTheServer()
        Dim sAfterAdd As String = ""
        Dim sAfterRename As String = ""
        Dim bDeletedShown As Boolean = False
        OnNextForm(Of frmRemoteSelectByType)(
            Sub(f)
                ' A right click first selects the folder, so the context menu acts on that folder.
                ClickNode(f.tvwFolders, "Drawings", MouseButtons.Right)
                Answer("Markups")
                f.cmnuAddSubFolder.PerformClick()
                ' The catalogue is read straight after each menu action, so it shows the server's
                ' state at that step.
                sAfterAdd = File.ReadAllText(Path.Combine(sData, "Catalogue.xml"))
                ClickNode(f.tvwFolders, "Markups", MouseButtons.Right)
                Answer("Redlines")
                f.cmnuRenameFolder.PerformClick()
                sAfterRename = File.ReadAllText(Path.Combine(sData, "Catalogue.xml"))
                ClickNode(f.tvwFolders, "Redlines", MouseButtons.Right)
                f.cmnuDeleteFolder.PerformClick()
                ' If "Redlines" is still listed, ClickNode returns and the flag is set. If it is
                ' gone, ClickNode throws and the flag stays False.
                Try
                    ClickNode(f.tvwFolders, "Redlines", MouseButtons.Left)
                    bDeletedShown = True
                Catch
                End Try
                f.btnCancel.PerformClick()
            End Sub)

        ' Cancelling the selection form makes CheckOut report FormCancelled.
        Assert.True(NewTORVEDOR().CheckOut().FormCancelled)
        Assert.Contains("DisplayName=""Markups""", sAfterAdd)
        Assert.Contains("DisplayName=""Redlines""", sAfterRename)
        ' After the delete, the name must be gone from the whole catalogue, not only from the
        ' tree.
        Assert.DoesNotContain("Redlines", File.ReadAllText(Path.Combine(sData, "Catalogue.xml")))
        Assert.False(bDeletedShown)
    End Sub

    <Fact>
    Public Sub WrongPasswordInTheSettingsIsRefusedAtLogin()
        Dim sMessage As String = ""
        OnNextForm(Of frmShowMessage)(Sub(f)
                                          sMessage = f.txtMessage.Text
                                          f.btnOne.PerformClick()
                                      End Sub)

        ' Only the password differs from the other tests. The refusal ends checkout as cancelled
        ' after the message is dismissed.
        Assert.True(NewTORVEDOR("sketching").CheckOut().FormCancelled)
        Assert.StartsWith("Login refused", sMessage)
    End Sub

    <Fact>
    Public Sub UploadInterruptedByALostConnectionResumesWhereItStopped()
        ' The upper bound is 3000000, so the array holds 3000001 bytes. Seed 7 makes the content
        ' the same on every run.
        Dim yFile(3000000) As Byte
        Call New Random(7).NextBytes(yFile)
        File.WriteAllBytes("plan.bin", yFile)
        Dim oRemote As TORVEDOR_Remote = NewRemote()
        Dim sError As String = ""
        ' The server is killed as soon as the upload form appears, so the transfer breaks off
        ' partway. The error-message handler is queued first so it catches the resulting message.
        OnNextForm(Of frmRemoteUpload)(Sub(f)
                                           OnNextForm(Of frmShowMessage)(Sub(m)
                                                                             sError = m.lblTitle.Text
                                                                             m.btnOne.PerformClick()
                                                                         End Sub)
                                           oServer.Kill()
                                           oServer.WaitForExit()
                                       End Sub)
        Assert.False(oRemote.FileUpload(Path.GetFullPath("plan.bin"), "Upload", "plan.bin", False, False, False))
        ' Size of what reached the server before the connection was lost.
        Dim lPartial As Long = New FileInfo(Path.Combine(sData, "uploads/plan.bin")).Length

        ' Same port and data folder, so the partial upload is still there for the client to
        ' resume.
        StartServer()
        Dim sAlert As String = ""
        OnNextForm(Of frmShowAlert)(Sub(a)
                                        sAlert = a.Text
                                        a.btn1.PerformClick()
                                    End Sub)
        Assert.True(oRemote.FileUpload(Path.GetFullPath("plan.bin"), "Upload", "plan.bin", False, False, False))

        Assert.Equal("Could not Upload File", sError)
        ' The partial size must lie strictly between empty and complete. For example, 1 to 3000000
        ' bytes out of 3000001.
        Assert.InRange(lPartial, 1, yFile.Length - 1)
        Assert.Equal("Previous Upload Detected", sAlert)
        ' The resumed upload must end with exactly the original bytes in the server's files
        ' folder.
        Assert.Equal(yFile, File.ReadAllBytes(Path.Combine(sData, "files/plan.bin")))
    End Sub

    <Fact>
    Public Sub DownloadThatDoesNotMatchTheServersHashIsRefused()
        Directory.CreateDirectory(Path.Combine(sData, "cache"))
        ' The server's copy is 120000 bytes of value 1. The local file is 40000 bytes of value 2,
        ' so it is shorter and holds different bytes.
        File.WriteAllBytes(Path.Combine(sData, "cache/copy.zip"), Enumerable.Repeat(CByte(1), 120000).ToArray())
        File.WriteAllBytes("copy.zip", Enumerable.Repeat(CByte(2), 40000).ToArray())
        Dim sMessage As String = ""
        ' Both handlers are queued before ShowDialog. The alert is dismissed with btn1, and the
        ' refusal message is captured afterwards.
        OnNextForm(Of frmShowAlert)(Sub(a) a.btn1.PerformClick())
        OnNextForm(Of frmShowMessage)(Sub(f)
                                          sMessage = f.txtMessage.Text
                                          f.btnOne.PerformClick()
                                      End Sub)
        Dim frmDownload As New frmRemoteDownload
        frmDownload.CoreSettings = New TORVEDOR_CoreSettings With {.DORVODOR_URL = sURL, .UserName = "designer", .UserPassword = "drafting"}
        frmDownload.FullPath = Path.GetFullPath("copy.zip")
        frmDownload.ShowDialog()

        Assert.True(frmDownload.FormCancelled)
        Assert.Contains("Local file does not match server file.", sMessage)
    End Sub

    <Fact>
    Public Sub ExceptionLogShowsAnEntrysDetailsAndSavesAsXML()
        Dim oLog As New DataSet
        oLog.Tables.Add("Table").Columns.Add("ID")
        oLog.Tables("Table").Columns.Add("Message")
        oLog.Tables("Table").Rows.Add("1001", "Upload interrupted")
        oLog.Tables("Table").Rows.Add("1002", "Folder delete refused")
        Dim sDetails As String = ""
        Dim sFolder As String = Path.GetFullPath("saved")
        Directory.CreateDirectory(sFolder)
        OnNextForm(Of dlgViewDataset)(
            Sub(d)
                Dim y As Integer = 0
                ' Scans down at x = 30 until a row's column 0 reads "1002", the second log entry.
                While d.tvwDataset.CalcHitInfo(New Point(30, y)).Node Is Nothing OrElse CStr(d.tvwDataset.CalcHitInfo(New Point(30, y)).Node.GetValue(0)) <> "1002"
                    y += 1
                End While
                ' OnDoubleClick receives only EventArgs.Empty, which carries no point. The cursor
                ' is therefore placed two pixels inside the found row first.
                Cursor.Position = d.tvwDataset.PointToScreen(New Point(30, y + 2))
                OnNextForm(Of frmShowAlert)(Sub(a)
                                                sDetails = a.txtPrompt.Text
                                                a.btn1.PerformClick()
                                            End Sub)
                ' Protected, so it is invoked by reflection. The alert it opens is answered by the
                ' handler queued just before.
                GetType(TreeList).GetMethod("OnDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(d.tvwDataset, {EventArgs.Empty})
                OnNextFolderDialog(Sub(b)
                                        ' The user picks the folder: the dialog's choice is set as its tree would set it.
                                        CType(b.GetType().GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(b), FolderBrowserDialog).SelectedPath = sFolder
                                        ' Queued before OK, since OK leads to another alert.
                                        OnNextForm(Of frmShowAlert)(Sub(a) a.btn1.PerformClick())
                                        b.Controls.OfType(Of Button)().First(Function(c) c.Text = "OK").PerformClick()
                                    End Sub)
                ' Saving opens the folder dialog, whose handler was queued on the line above.
                d.SaveToolStripMenuItem.PerformClick()
                d.Close()
            End Sub)
        Dim dlgLog As New dlgViewDataset
        ' The title also names the saved file, as "Exception Log.xml" below shows.
        dlgLog.Text = "Exception Log"
        dlgLog.SourceDataset = oLog
        dlgLog.SourceDatasetType = dlgViewDataset.DatasetType.LANLAREL_Exception
        dlgLog.RemoteObject = NewRemote()
        dlgLog.ShowDialog()

        Assert.Contains("Comment : As configured", sDetails)
        Dim oSaved As New DataSet
        oSaved.ReadXml(Path.Combine(sFolder, "Exception Log.xml"))
        ' Rows(1) is the second row added, so the saved XML keeps the rows in order.
        Assert.Equal("Folder delete refused", oSaved.Tables("Table").Rows(1)("Message"))
    End Sub
End Class
