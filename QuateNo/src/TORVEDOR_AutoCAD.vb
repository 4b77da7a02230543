' Gives AutoCAD-side callers one object that opens the selection and management dialogs, and
' checks design documents in to and out of LANLAREL. The constructor wires the shared Audit,
' Tables, FileOps, Settings and PassedObjects helpers to this instance and loads settings and
' defaults before any other call. Selection methods show a form and then judge success by what
' PassedObjects holds when the dialog closes. CheckIn and CheckOut work on the design currently
' loaded in Tables.Design and keep the design index XML in step with it. They derive the zip
' password the same way, from a design ID and the key, so a package checked in under an ID can be
' unzipped on check-out with that same ID.
Option Explicit On

Imports DFMcore
Imports DFMcore.DFMex
Imports PelnoRa
Imports System.IO

Public NotInheritable Class TORVEDOR_AutoCAD
    Inherits TORVEDOR_Core
    ''' <summary>
    ''' These helpers are created with the object, and the constructor points Audit, Tables,
    ''' PassedObjects and FileOps back at this instance. Forms get this instance as ParentClass and
    ''' so reach the same tables and lists.
    ''' </summary>
    Public Audit As New TORVEDOR_Audit
    Public Tables As New TORVEDOR_Tables
    Public FileOps As New TORVEDOR_FileOps
    Public Settings As New TORVEDOR_Settings
    Public PassedObjects As New TORVEDOR_PassedObjects
    ''' <summary>
    ''' Copy of the base class's core DLL hash, set in the constructor; it is the key passed to
    ''' EncryptText to derive zip passwords in CheckIn and CheckOut.
    ''' </summary>
    Private sKey As String = ""
    Public Sub New()
        MyBase.ParentSettingsCore = Settings.Core
        MyBase.ParentFileOpsCore = FileOps
        Audit.Parent = Me
        Tables.Parent = Me
        PassedObjects.Parent = Me
        FileOps.Parent = Me
        ' Key and the Parent links are assigned before the two Load calls below, so those loads
        ' run with them already in place.
        FileOps.Key = MyBase.sTORVEDORCoreDllHash
        FileOps.LoadSettingsXML()
        FileOps.LoadDefaultsXML()
        sKey = MyBase.sTORVEDORCoreDllHash
        ' The log prefix carries the file version read through the Version property, so log lines
        ' name the running build.
        DFMcore.DFMex.LogPrefix = "TORVEDOR AutoCAD " & Version
    End Sub
    Public ReadOnly Property Version() As String
        Get
            ' Reads the file version resource of the executing assembly's file on every call;
            ' nothing is cached.
            Dim v As FileVersionInfo = FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location)
            Return v.FileVersion
        End Get
    End Property
    ''' <summary>
    ''' Shows the design picker modally; it returns True only if PassedObjects.DesignList is
    ''' non-empty after the dialog closes. The list is not cleared here, so its count reflects
    ''' whatever it holds at that point.
    ''' </summary>
    Public Function SelectDesigns(Optional ByVal sProductID As String = "", Optional ByVal sDesignID As String = "", Optional ByVal sCaption As String = "", Optional ByVal sTitle As String = "", Optional ByVal sButton As String = "", Optional ByVal bAllowMultiSelect As Boolean = True, Optional ByVal bViewxRefs As Boolean = False, Optional ByVal bViewFileSharingDocs As Boolean = False) As Boolean
        Dim frmSelect As New frmSelectByType
        frmSelect.SelectType = "Design"
        frmSelect.ParentClass = Me
        If sProductID <> "" Then frmSelect.ProductID = sProductID
        If sDesignID <> "" Then frmSelect.DesignID = sDesignID
        ' An empty caption or title falls back to singular or plural wording, chosen by
        ' bAllowMultiSelect.
        If sCaption <> "" Then
            frmSelect.Text = sCaption
        Else
            If bAllowMultiSelect Then
                frmSelect.Text = "Select Design(s)"
            Else
                frmSelect.Text = "Select Design"
            End If
        End If
        If sTitle <> "" Then
            frmSelect.lblTitle.Text = sTitle
        Else
            If bAllowMultiSelect Then
                frmSelect.lblTitle.Text = "Select Design(s)"
            Else
                frmSelect.lblTitle.Text = "Select Design"
            End If
        End If
        If sButton <> "" Then frmSelect.btnSelect.Text = sButton
        ' Checking the xRefs menu item and unchecking the designs item switches the picker's
        ' opening view before it is shown.
        If bViewxRefs Then
            frmSelect.mnuViewDesigns.Checked = False
            frmSelect.mnuViewXrefs.Checked = True
        End If
        frmSelect.AllowMultiSelect = bAllowMultiSelect
        frmSelect.AllowViewingOfFileSharingDocs = bViewFileSharingDocs
        frmSelect.ShowDialog()
        If Not IsNothing(frmSelect) Then
            frmSelect.Dispose()
        End If
        If PassedObjects.DesignList.Count = 0 Then
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' Like SelectDesigns, but a pick counts if either list has entries. Multi-select is off by
    ''' default here, and bSelectFileOnly is passed to the form.
    ''' </summary>
    Public Function SelectFileSheet(Optional ByVal sProductID As String = "", Optional ByVal sDesignID As String = "", Optional ByVal sCaption As String = "", Optional ByVal sTitle As String = "", Optional ByVal sButton As String = "", Optional ByVal bAllowMultiSelect As Boolean = False, Optional ByVal bSelectFileOnly As Boolean = False, Optional ByVal bViewxRefs As Boolean = False) As Boolean
        Dim frmSelect As New frmSelectByType
        frmSelect.SelectType = "FileSheet"
        frmSelect.ParentClass = Me
        If sProductID <> "" Then frmSelect.ProductID = sProductID
        If sDesignID <> "" Then frmSelect.DesignID = sDesignID
        If sCaption <> "" Then
            frmSelect.Text = sCaption
        Else
            If bAllowMultiSelect Then
                frmSelect.Text = "Select File(s) or Sheet(s)"
            Else
                frmSelect.Text = "Select File or Sheet"
            End If
        End If
        If sTitle <> "" Then
            frmSelect.lblTitle.Text = sTitle
        Else
            If bAllowMultiSelect Then
                frmSelect.lblTitle.Text = "Select File(s) or Sheet(s)"
            Else
                frmSelect.lblTitle.Text = "Select File or Sheet"
            End If
        End If
        If sButton <> "" Then frmSelect.btnSelect.Text = sButton
        frmSelect.AllowMultiSelect = bAllowMultiSelect
        frmSelect.SelectFileOnly = bSelectFileOnly
        If bViewxRefs Then
            frmSelect.mnuViewDesigns.Checked = False
            frmSelect.mnuViewXrefs.Checked = True
        End If
        frmSelect.ShowDialog()
        If Not IsNothing(frmSelect) Then
            frmSelect.Dispose()
        End If
        ' And evaluates both counts; the result is False only when both are zero, e.g. one root
        ' file and no sheets gives True.
        If PassedObjects.RootFileList.Count = 0 And PassedObjects.SheetList.Count = 0 Then
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' Sheet-only variant; success depends only on PassedObjects.SheetList.
    ''' </summary>
    Public Function SelectSheets(Optional ByVal sProductID As String = "", Optional ByVal sDesignID As String = "", Optional ByVal sCaption As String = "", Optional ByVal sTitle As String = "", Optional ByVal sButton As String = "", Optional ByVal bAllowMultiSelect As Boolean = True, Optional ByVal bViewxRefs As Boolean = False) As Boolean
        Dim frmSelect As New frmSelectByType
        frmSelect.SelectType = "Sheet"
        frmSelect.ParentClass = Me
        If sProductID <> "" Then frmSelect.ProductID = sProductID
        If sDesignID <> "" Then frmSelect.DesignID = sDesignID
        If sCaption <> "" Then
            frmSelect.Text = sCaption
        Else
            If bAllowMultiSelect Then
                frmSelect.Text = "Select Sheet(s)"
            Else
                frmSelect.Text = "Select Sheet"
            End If
        End If
        If sTitle <> "" Then
            frmSelect.lblTitle.Text = sTitle
        Else
            If bAllowMultiSelect Then
                frmSelect.lblTitle.Text = "Select Sheet(s)"
            Else
                frmSelect.lblTitle.Text = "Select Sheet"
            End If
        End If
        If sButton <> "" Then frmSelect.btnSelect.Text = sButton
        frmSelect.AllowMultiSelect = bAllowMultiSelect
        If bViewxRefs Then
            frmSelect.mnuViewDesigns.Checked = False
            frmSelect.mnuViewXrefs.Checked = True
        End If
        frmSelect.ShowDialog()
        If Not IsNothing(frmSelect) Then
            frmSelect.Dispose()
        End If
        If PassedObjects.SheetList.Count = 0 Then
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' Uses a separate projects form and sets the list box selection mode directly. Caption and
    ''' title keep the form's own text when left empty.
    ''' </summary>
    Public Function SelectProjects(Optional ByVal sProductID As String = "", Optional ByVal sCaption As String = "", Optional ByVal sTitle As String = "", Optional ByVal sButton As String = "", Optional ByVal bAllowMultiSelect As Boolean = True, Optional ByVal bViewxRefs As Boolean = False) As Boolean
        Dim frmSelect As New frmSelectProjects
        frmSelect.ParentClass = Me
        If sProductID <> "" Then frmSelect.ProductID = sProductID
        If sCaption <> "" Then frmSelect.Text = sCaption
        If sTitle <> "" Then frmSelect.lblTitle.Text = sTitle
        If sButton <> "" Then frmSelect.btnSelect.Text = sButton
        If bAllowMultiSelect Then
            frmSelect.lstProjects.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Else
            frmSelect.lstProjects.SelectionMode = System.Windows.Forms.SelectionMode.One
        End If
        If bViewxRefs Then
            frmSelect.mnuViewDesigns.Checked = False
            frmSelect.mnuViewXrefs.Checked = True
        End If

        frmSelect.ShowDialog()
        If Not IsNothing(frmSelect) Then
            frmSelect.Dispose()
        End If
        ' As with the other pickers, success is read from the shared PassedObjects.ProjectList
        ' rather than from the form.
        If PassedObjects.ProjectList.Count = 0 Then Return False
        Return True
    End Function
    Public Function ManageDefaults(Optional ByVal bDFPversion As Boolean = False) As Boolean
        Dim frmManage As New frmManageDefaults
        frmManage.ParentClass = Me
        frmManage.DFPversion = bDFPversion
        frmManage.ShowDialog()
        ' FormCancelled is read before Dispose so the flag comes from the live form; True is
        ' returned when the dialog was not cancelled.
        Dim bChanged As Boolean = Not frmManage.FormCancelled
        If Not IsNothing(frmManage) Then
            frmManage.Dispose()
        End If
        Return bChanged
    End Function
    ''' <summary>
    ''' After a non-cancelled edit, unless suppressed, the design index entry for sDesignID is
    ''' refreshed from Tables.Design and saved only if a field differs.
    ''' </summary>
    Public Function ManageDesign(ByVal sDesignID As String, Optional ByVal bSuppressDesignIndexSync As Boolean = False) As Boolean
        Dim frmManage As New frmManageDesign
        frmManage.ParentClass = Me
        frmManage.DesignKey = sDesignID
        frmManage.ShowDialog()
        Dim bChanged As Boolean = Not frmManage.FormCancelled
        If Not IsNothing(frmManage) Then
            frmManage.Dispose()
        End If
        ' Not binds tighter than And, so this reads (Not bSuppressDesignIndexSync) And bChanged.
        If Not bSuppressDesignIndexSync And bChanged Then
            If Tables.Design.Design_ID <> sDesignID Then
                'Design changed not loaded - this is kind of a slopy fix
                FileOps.LoadDesignXML(Tables.DesignIndex.Documents.Item(sDesignID).Design_ID)
            End If
            ' The index is reloaded before comparing, so the comparison uses the saved index
            ' rather than stale in-memory entries.
            FileOps.LoadDesignIndexXML()  'sync any changes into the design index
            ' Parent_Product_Name is stored as "<product> -on- <LANLAREL>", so the comparison must
            ' build it the same way.
            If Tables.DesignIndex.Documents.Item(sDesignID).Design_Name <> Tables.Design.Design_Name Or Tables.DesignIndex.Documents.Item(sDesignID).Design_Number <> Tables.Design.Design_Number Or Tables.DesignIndex.Documents.Item(sDesignID).Design_Revision <> Tables.Design.Design_Revision Or Tables.DesignIndex.Documents.Item(sDesignID).Design_Version <> Tables.Design.Design_Version Or Tables.DesignIndex.Documents.Item(sDesignID).Parent_Product_Name <> Tables.Design.ParentInfo.Product_DisplayName & " -on- " & Tables.Design.ParentInfo.LANLAREL_DisplayName Then
                Tables.DesignIndex.Documents.Item(sDesignID).Design_Name = Tables.Design.Design_Name
                Tables.DesignIndex.Documents.Item(sDesignID).Design_Number = Tables.Design.Design_Number
                Tables.DesignIndex.Documents.Item(sDesignID).Design_Revision = Tables.Design.Design_Revision
                Tables.DesignIndex.Documents.Item(sDesignID).Design_Version = Tables.Design.Design_Version
                Tables.DesignIndex.Documents.Item(sDesignID).Parent_Product_Name = Tables.Design.ParentInfo.Product_DisplayName & " -on- " & Tables.Design.ParentInfo.LANLAREL_DisplayName
                FileOps.SaveDesignIndexXML()
            End If
        End If
        Return bChanged
    End Function
    ''' <summary>
    ''' Opens the sheet editor for the given sheet key and reports True unless the dialog was
    ''' cancelled.
    ''' </summary>
    Public Function ManageSheet(ByVal sSheetNumber As String) As Boolean
        Dim frmManage As New frmManageSheet
        frmManage.ParentClass = Me
        frmManage.SheetKey = sSheetNumber
        frmManage.ShowDialog()
        Dim bChanged As Boolean = Not frmManage.FormCancelled
        If Not IsNothing(frmManage) Then
            frmManage.Dispose()
        End If
        Return bChanged
    End Function
    ''' <summary>
    ''' Hands the form the shared xRefList; an empty sCancelButtonText or sTitle leaves the form's
    ''' default text.
    ''' </summary>
    Public Function ManagexRefs(Optional ByVal sCancelButtonText As String = "Cancel", Optional ByVal sTitle As String = "") As Boolean
        Dim frmManage As New frmManagexRef
        frmManage.ParentClass = Me
        frmManage.xRefList = PassedObjects.xRefList
        If sCancelButtonText <> "" Then frmManage.btnCancel.Text = sCancelButtonText
        If sTitle <> "" Then frmManage.Text = sTitle
        frmManage.ShowDialog()
        Dim bChanged As Boolean = Not frmManage.FormCancelled
        If Not IsNothing(frmManage) Then
            frmManage.Dispose()
        End If
        Return bChanged
    End Function
    ''' <summary>
    ''' Returns False without doing anything when no design path is loaded. Otherwise it saves
    ''' status, refreshes the index, writes the manifest, zips and uploads a bundle, then removes
    ''' the temporary files.
    ''' </summary>
    Public Function CheckIn(ByVal oManifest As DORVODOR_Manifest) As Boolean
        Try
            If Tables.Design.DesignPath = "" Then
                Return False
            Else
                Tables.Design.Design_Status = oManifest.Default_Status
                Tables.Design.UnderChangeStatus = "NotUnderChange"
                FileOps.SaveDesignXML()
                FileOps.LoadDesignIndexXML()
                ' Remove followed by Add replaces the index entry with the current Tables.Design
                ' object, after the reload above.
                Tables.DesignIndex.Documents.Remove(Tables.Design.Design_ID)
                Tables.DesignIndex.Documents.Add(Tables.Design)

                FileOps.SaveDesignIndexXML()
                ' Parent info is copied onto the manifest before the header is filled, so the
                ' header step sees it.
                oManifest.ParentInfo = Tables.Design.ParentInfo
                Audit.PopulateManifestHeader(oManifest)
                ' Name is the design ID, an underscore, and the current time as an OLE Automation
                ' date number, whose text follows the current culture's number format.
                Dim sZipFileName As String = Tables.Design.Design_ID & "_" & Now.ToOADate & ".zip"
                oManifest.Design_FileName = sZipFileName
                oManifest.SaveManifestXML(Tables.Design.DesignPath & "\CheckIn")
                'create the designID in the designpath (to ensure the checkout fails)
                oManifest.SaveManifestXML(Tables.Design.DesignPath)
                Dim sDesignIDFile As String = Tables.Design.DesignPath & "\" & Tables.Design.Design_ID & ".DesignID"
                ' Any old marker is deleted first, so the file ends up holding only this design's
                ' ID; CheckOut deletes these .DesignID markers after unzipping.
                If File.Exists(sDesignIDFile) Then File.Delete(sDesignIDFile)
                Dim oWriter As New StreamWriter(sDesignIDFile)
                oWriter.Write(Tables.Design.Design_ID)
                oWriter.Close()
                'end create designID
                Dim sFileToZip As String = Tables.Design.DesignPath & "\CheckIn\" & sZipFileName
                ' The design folder is zipped with a password derived from Design_ID and sKey;
                ' CheckOut unzips with EncryptText of the item ID and the same key.
                ZipDirectory(sFileToZip, Tables.Design.DesignPath, False, EncryptText(Tables.Design.Design_ID, sKey), False)
                sFileToZip = Tables.Design.DesignPath & "\Bundle_" & sZipFileName
                ' The CheckIn folder, holding the manifest and the inner zip, is zipped again as
                ' the Bundle_ file that is uploaded.
                ZipDirectory(sFileToZip, Tables.Design.DesignPath & "\CheckIn", True, "", False)
                Dim bUploadComplete As Boolean = Remote.FileUpload(sFileToZip, "Checking in Document", Tables.Design.Design_Name, False, False, False)
                ' Cleanup runs only if the upload call returns normally. An exception goes to the
                ' Catch, leaving the CheckIn folder and bundle on disk, and the method returns the
                ' upload result either way.
                Directory.Delete(Tables.Design.DesignPath & "\CheckIn", True)
                File.Delete(sFileToZip)
                Return bUploadComplete
            End If
        Catch ex As Exception
            ThrowEx(New Exception("TORVEDOR_028, Error while checking in document to LANLAREL.  Contact your administrator." & vbCrLf & ex.Message & vbCrLf, ex))
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Asks the remote side to check out an item and accepts only Design and xRef sources. It
    ''' unpacks the cached package into a new design folder under the new ID and rewrites that
    ''' copy's IDs and links. The original entry's under-change status and the index are updated
    ''' along the way.
    ''' </summary>
    Public Function CheckOut() As TORVEDOR_CheckOutResult
        Dim oResult As TORVEDOR_CheckOutResult = New TORVEDOR_CheckOutResult
        Dim oRoot As DORVODOR_LANLAREL_FolderTree = Nothing
        Dim oContent As TORVEDOR_TablesFolderContentsRow = Nothing
        Dim oCheckOutResult As New TORVEDOR_CheckOutResult
        Try
            ' oRoot is passed in as Nothing and later fed to SyncProductFolderTree, so the call is
            ' expected to supply the folder tree through it.
            oResult = Remote.CheckOut(Nothing, True, oRoot)
            If oResult.FormCancelled Then
                Return oResult
            Else
                Select Case oResult.Item.SourceType
                    Case "Design", "xRef"
                        'acceptable
                    Case Else
                        Dim sAlert As String = "You have checked out a document that can not be modified from AutoCAD." & vbCrLf
                        sAlert &= "The status of the document has been changed in LANLAREL, but you should TORVEDOR Filesharing to continue." & vbCrLf
                        Dim sResult As String = ShowAlert(sAlert, "Not an AutoCAD Document")
                        ' Marking the result cancelled lets callers treat a non-AutoCAD check-out
                        ' the same as a cancelled dialog.
                        oResult.FormCancelled = True
                        Return oResult

                End Select
            End If
            Dim sDesignPath As String = FileOps.DesignSpacePath & RelativeDesignPath(oResult.NewDesignID)
            ' The password comes from the checked-out item's ID, matching the Design_ID-based
            ' password used when it was checked in.
            UnZip(System.IO.Path.GetFullPath("C:\TORVEDOR Storage") & "\Temp\" & oResult.CachedFile, sDesignPath, EncryptText(oResult.Item.ID, sKey))
            Dim sFiles() As String = System.IO.Directory.GetFiles(sDesignPath, "*.DesignID")
            For Each sFile As String In sFiles
                File.Delete(sFile)
            Next
            FileOps.LoadDesignIndexXML()
            Tables.DesignIndex.SyncProductFolderTree(oRoot)
            ' The original design's entry, if it is still in the local index, gets the
            ' under-change status returned by the check-out and is re-saved.
            If Tables.DesignIndex.Documents.Contains(oResult.Item.ID) Then
                'load original design xml and update design status
                FileOps.LoadDesignXML(oResult.Item.ID)
                Tables.Design.UnderChangeStatus = oResult.NewUnderChangeStatus
                FileOps.SaveDesignXML()
                Tables.DesignIndex.Documents.Remove(Tables.Design.Design_ID)
                Tables.DesignIndex.Documents.Add(Tables.Design)
                FileOps.SaveDesignIndexXML()
            End If
            Dim sOldID As String
            ' The unpacked copy still carries the old ID inside its XML; sOldID captures it before
            ' the fields are rewritten for the new version.
            FileOps.LoadDesignXML(oResult.NewDesignID)
            'update designID and status
            sOldID = Tables.Design.Design_ID
            Tables.Design.Design_ID = oResult.NewDesignID
            Tables.Design.Design_Status = "Out"
            Tables.Design.Previous_Version_ID = oResult.Item.ID
            Tables.Design.Previous_Version_Name = oResult.Item.DisplayName
            Tables.Design.Next_Version_ID = ""
            Tables.Design.Source_Item_ID = oResult.Item.SourceItemId

            Tables.Design.ParentInfo = oResult.Item.ParentInfo
            Tables.Design.UnderChangeStatus = "NotUnderChange"
            For Each oXref As TORVEDOR_TablesXrefsRow In Tables.xRefs
                oXref.Design_ID_Root = oResult.NewDesignID
                ' Only the old design's relative path segment is swapped for the new one's; an
                ' xRef path that does not contain it is left unchanged.
                oXref.xRef_Path = oXref.xRef_Path.Replace(RelativeDesignPath(sOldID), RelativeDesignPath(oResult.NewDesignID))
            Next
            For Each oRootFile As TORVEDOR_TablesRootFilesRow In Tables.RootFiles
                oRootFile.Design_ID_Root = oResult.NewDesignID
            Next
            For Each oSheet As TORVEDOR_TablesSheetsRow In Tables.Sheets
                oSheet.Design_ID_Root = oResult.NewDesignID
            Next
            FileOps.SaveDesignXML()
            ' Added without a Remove because the entry is keyed by the new ID, which is not yet in
            ' the index.
            Tables.DesignIndex.Documents.Add(Tables.Design)
            If Not Tables.DesignIndex.FolderContents.Contains(Tables.Design.Design_ID, Tables.Design.ParentInfo.Folder_ID, "") Then
                oContent = New TORVEDOR_TablesFolderContentsRow
                ' The new version is placed just after the checked-out item's sequence number;
                ' e.g. 5 gives 5.1.
                oContent.DisplayOrder = oResult.SequenceNumber + 0.1
                oContent.FolderID = Tables.Design.ParentInfo.Folder_ID
                oContent.ItemID = Tables.Design.Design_ID
                oContent.ProductID = Tables.Design.ParentInfo.Product_ID
                Tables.DesignIndex.FolderContents.Add(oContent)
                oContent = Nothing
            End If
            FileOps.SaveDesignIndexXML()
            ' The cached package is deleted only after the index has been saved.
            File.Delete(System.IO.Path.GetFullPath("C:\TORVEDOR Storage") & "\Temp\" & oResult.CachedFile)
            Return oResult
        Catch ex As Exception
            ' If ThrowEx returns control, the caller gets a fresh default result rather than a
            ' partly filled one.
            DFMex.ThrowEx(New Exception("TORVEDOR_029, Error while checking document out of LANLAREL.  Contact your administrator." & vbCrLf & ex.Message & vbCrLf, ex))
            Return oCheckOutResult
        Finally
            oContent = Nothing
            ' Clearing the local here does not affect a value already being returned; VB evaluates
            ' the Return expression before Finally runs.
            oResult = Nothing
        End Try
    End Function

End Class
