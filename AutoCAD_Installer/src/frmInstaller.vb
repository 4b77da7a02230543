Imports System.IO

Public Class frmInstaller

    Private Functions As New AI_Functions
    Private Constants As New AI_Constants

    ''' <summary>
    ''' Fixed location shared by every AutoCAD folder this installer targets; uninstalling from any
    ''' one of them unregisters and deletes these shared copies.
    ''' </summary>
    Private ReadOnly sDFMinstall As String = System.IO.Path.GetFullPath("C:\TORVEDOR Storage\TORVEDOR Install")

    Private aFiles_AutoCAD_Install As New ArrayList
    Private aFiles_AutoCAD_UnInstall As New ArrayList
    Private aFiles_AutoCAD_Support As New ArrayList
    Private aFiles_Hash_acad_lsp As New ArrayList
    Private aFiles_TORVEDOR_Install_Install As New ArrayList
    Private aFiles_TORVEDOR_Install_Uninstall As New ArrayList
    Private aFiles_TORVEDOR_Install_RegAsm As New ArrayList
    Private aFiles_TORVEDOR_Install_UnRegAsm As New ArrayList


    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    ' AutoCAD knows how to call its own .lsp when it starts
    ' But how does it knows where to find it ?
    '
    ' 1 - The Windows system sets up the folder \Program Files so that it can be accessed 
    'using the relative path '\Program Files' generally using the label C: at the start, 
    'therefore working with any version of Windows, in any language.
    'For example, the full path C:\Program Files\ACAD2000 is accessed relatively by two 
    'ways in Windows programing : 
    '            Using the cryptic name     "~\ACAD2000"   or "~\ACAD~1"
    '            Using the variable name    "%PROGRAMFILES%\ACAD2000 "

    'Finally, the full path is completed within AutoCAD with the PATH variable, 
    'where you can choose to append  '%PROGRAMFILES%\ACAD2000' with the drop box 'Browse' button
    ' "Tools" / "Options" / "Files / Support file search paths "...
    '

    ' 2 - But how can it retrieve the folder called "ACAD2000" within the folder "Program Files". ?
    ' AutoCAD looks in these precise places, in the following order:
    ' -        Current working directory
    ' -        Support Path specified in the "acad.ini" file (If you Set Top Level or Additional Support paths)
    ' ** The "acad.ini" file contains the line "Support Path=C:\Program Files\ACAD2000. That's the precise path for the support files,
    ' ** but how AutoCAD is able to retrieve this information ?
    ' -        Search Path from the registry (Current and Top Level and Additional Support paths)
    '
    ' Those precise paths are strored the Windows Registry, under : 
    ' ** "hkey_current_user\software\autodesk\autocad\r16.0\ACAD-0001:409\files" for Current User
    ' ** "hkey_local_machine\software\autodesk\autocad\r16.0\ACAD-0001:409\files" For All Users.

    '*************************************************************************************************************
    '
    '   Function:           AutoCADisRunning
    '   Description:        Quick test to see if AutoCAD is running
    '   Inputs:              -
    '   Date Created:       04 Jan 2004
    '
    '*************************************************************************************************************

    Private Function AutoCADisRunning() As Boolean
        ' Matches processes named acad whichever AutoCAD folder they run from; the ".exe" is not
        ' part of the process name.
        Dim arrProcesses() As System.Diagnostics.Process
        arrProcesses = System.Diagnostics.Process.GetProcessesByName("acad")
        If arrProcesses.Length = 0 Then
            Return False
        Else
            Return True
        End If
    End Function
    'AutoCADisRunning()


    '*************************************************************************************************************
    '
    '   Function:           FindAutoCADInstallDirectory
    '   Description:        checks the default AutoCAD folders under Program Files for the AutoCAD Install Directory
    '   Inputs:             -
    '   Date Created:       04 Jan 2004
    '
    '*************************************************************************************************************

    Private Sub FindAutoCADInstallDirectory()

        '---- Check default AutoCAD installation locations
        Dim strProgramFilesPath As String = Environment.GetFolderPath(System.Environment.SpecialFolder.ProgramFiles)
        Dim lstATCinstallPaths As New ArrayList
        Dim strCurrentInstallDir As String

        lstATCinstallPaths.Add("ACAD2000")
        lstATCinstallPaths.Add("AutoCAD 2000")
        lstATCinstallPaths.Add("AutoCAD 2000i")
        lstATCinstallPaths.Add("AutoCAD 2002")
        lstATCinstallPaths.Add("AutoCAD 2004")
        lstATCinstallPaths.Add("Autodesk Architectural Desktop 2004")
        lstATCinstallPaths.Add("AutoCAD 2005")
        lstATCinstallPaths.Add("Autodesk Architectural Desktop 2005")
        lstATCinstallPaths.Add("AutoCAD 2006")
        lstATCinstallPaths.Add("Autodesk Architectural Desktop 2006")
        lstATCinstallPaths.Add("AutoCAD 2007")
        lstATCinstallPaths.Add("Autodesk Architectural Desktop 2007")

        ' Check the default installation locations for any of the AutoCAD default directories
        For Each sDirectory As String In lstATCinstallPaths
            ' The loop does not stop at the first match, so when several folders validate, the one
            ' listed last wins. If none validates, the label stays empty and Install and Uninstall
            ' refuse to run.
            strCurrentInstallDir = Path.Combine(strProgramFilesPath, sDirectory)
            If ValidAutoCADInstallDirectory(strCurrentInstallDir) = True Then
                lblInstallDir.Text = strCurrentInstallDir
            End If
        Next
    End Sub
    'FindAutoCADInstallDirectory

    '*************************************************************************************************************
    '
    '   Function:           IsKnownAcadLspHash
    '   Description:        Scans arraylist to determine if hash is known
    '   Inputs:             HASH of FILE
    '   Date Created:       27 Apr 2005
    '       
    '*************************************************************************************************************

    Private Function IsKnownAcadLspHash(ByVal sHash As String) As Boolean

            Dim bReturn As Boolean = False
            For Each sThisHash As String In aFiles_Hash_acad_lsp
                ' Exact, case-sensitive string equality with no trimming, so entries must be in
                ' the same text form that Functions.GetFileHash returns.
                If sThisHash = sHash Then
                    bReturn = True
                    Exit For
                    'found hash
                End If
            Next
            Return bReturn
    End Function
    'IsKnownAcadLspHash


    '*************************************************************************************************************
    '
    '   Sub:                PopulateArrayLists
    '   Description:        Initializes Arraylist
    '   Date Created:       02 Jan 2003
    '        Put File(s) Into Array For ease of use    
    '*************************************************************************************************************

    Private Sub PopulateArrayLists()

        ' Called from Load only after the EULA is accepted; until then every list is empty. Clear
        ' keeps a repeated call from duplicating entries.
        aFiles_AutoCAD_Install.Clear()
        ' Extracted into the AutoCAD folder itself and deleted from there on uninstall.
        aFiles_AutoCAD_Install.Add("DFMcore.dll")
        aFiles_AutoCAD_Install.Add("PelnoRa.dll")
        aFiles_AutoCAD_Install.Add("DevExpress.Data3.dll")
        aFiles_AutoCAD_Install.Add("DevExpress.Utils3.dll")
        aFiles_AutoCAD_Install.Add("DevExpress.XtraEditors3.dll")
        aFiles_AutoCAD_Install.Add("DevExpress.XtraTreeList3.dll")
        aFiles_AutoCAD_Install.Add(AI_Constants.UI_Embedded_File_SharpZipLib_dll)
        aFiles_AutoCAD_Install.Add(AI_Constants.UI_Embedded_File_System_Resources_Extensions_dll)
        aFiles_AutoCAD_Install.Add(AI_Constants.UI_Embedded_File_System_Memory_dll)
        aFiles_AutoCAD_Install.Add(AI_Constants.UI_Embedded_File_System_Runtime_CompilerServices_Unsafe_dll)
        aFiles_AutoCAD_Install.Add(AI_Constants.UI_Embedded_File_Microsoft_VisualBasic_Compatibility_dll)
        

        aFiles_AutoCAD_UnInstall.Clear()
        ' Removed on uninstall only; Install never extracts these.
        aFiles_AutoCAD_UnInstall.Add("DevExpress.Utils.dll")
        aFiles_AutoCAD_UnInstall.Add("DevExpress.XtraEditors.dll")
        aFiles_AutoCAD_UnInstall.Add("DevExpress.XtraTreeList.dll")
        aFiles_AutoCAD_UnInstall.Add("Xceed.Compression.dll")
        aFiles_AutoCAD_UnInstall.Add("Xceed.FileSystem.dll")
        aFiles_AutoCAD_UnInstall.Add("Xceed.Zip.dll")
        aFiles_AutoCAD_UnInstall.Add("Xceed.Compression.xml")
        aFiles_AutoCAD_UnInstall.Add("Xceed.FileSystem.xml")
        aFiles_AutoCAD_UnInstall.Add("Xceed.Zip.xml")


        aFiles_AutoCAD_Support.Clear()
        ' Support files go to the Support subfolder; acad.lsp gets the hash check, while any other
        ' entry is written or deleted directly.
        aFiles_AutoCAD_Support.Add("acad.lsp")

        aFiles_Hash_acad_lsp.Clear()
        ' Text forms of known acad.lsp file hashes. A file matching one of them is treated as
        ' unmodified and is replaced or deleted without asking. Whenever the embedded acad.lsp
        ' changes, its hash must be added here, or the next run will treat the shipped file as a
        ' user customisation.
        aFiles_Hash_acad_lsp.Add("121 8 123 7 148 139 215 3 228 63 9 36 233 64 183 177 0 222 155 99")
        aFiles_Hash_acad_lsp.Add("227 243 22 251 207 31 144 55 171 208 57 140 120 94 164 239 90 249 83 42")
        aFiles_Hash_acad_lsp.Add("89 83 176 46 202 69 217 24 242 225 155 29 203 79 154 48 224 229 198 64")
        aFiles_Hash_acad_lsp.Add("231 3 149 192 178 213 153 241 3 80 144 244 121 50 92 112 27 97 205 70")

        aFiles_TORVEDOR_Install_Install.Clear()
        ' Every entry in aFiles_TORVEDOR_Install_RegAsm must also be listed here so the file exists
        ' under sDFMinstall when it is registered.
        aFiles_TORVEDOR_Install_Install.Add("PelnoRa.dll")
        aFiles_TORVEDOR_Install_Install.Add("QuateNo.dll")
        aFiles_TORVEDOR_Install_Install.Add("DFMcore.dll")
        aFiles_TORVEDOR_Install_Install.Add("quateNo.dvb")
        aFiles_TORVEDOR_Install_Install.Add("GARVADOR SYSTEMS INC, TORVEDOR Client.rtf")


        aFiles_TORVEDOR_Install_Uninstall.Clear()
        ' Removed from sDFMinstall on uninstall only; never extracted.
        aFiles_TORVEDOR_Install_Uninstall.Add("torvedor.mns")
        aFiles_TORVEDOR_Install_Uninstall.Add("dfp.mns")

        aFiles_TORVEDOR_Install_RegAsm.Clear()
        ' Registered in this order; aFiles_TORVEDOR_Install_UnRegAsm holds the same files in reverse
        ' order.
        aFiles_TORVEDOR_Install_RegAsm.Add("PelnoRa.dll")
        aFiles_TORVEDOR_Install_RegAsm.Add("DFMcore.dll")
        aFiles_TORVEDOR_Install_RegAsm.Add("QuateNo.dll")

        aFiles_TORVEDOR_Install_UnRegAsm.Clear()
        aFiles_TORVEDOR_Install_UnRegAsm.Add("QuateNo.dll")
        aFiles_TORVEDOR_Install_UnRegAsm.Add("DFMcore.dll")
        aFiles_TORVEDOR_Install_UnRegAsm.Add("PelnoRa.dll")

    End Sub
    'PopulateArrayLists()

    '*************************************************************************************************************
    '
    '   Sub:                ValidAutoCADInstallDirectory
    '   Description:        Determines if directory contains AutoCAD
    '   Inputs:             Directory Path
    '   Date Created:       02 Apr 2005
    '       
    '*************************************************************************************************************

    Private Function ValidAutoCADInstallDirectory(ByVal sAutoCADPath As String) As Boolean
        '
        ' Take the backslash or not ?, the function handles both cases
        '
        ValidAutoCADInstallDirectory = False
        ' An empty or missing path fails here. Path.Combine accepts the folder with or without a
        ' trailing backslash. A folder counts only if it holds both acad.exe and a Support
        ' subfolder.
        If Directory.Exists(sAutoCADPath) Then
            If File.Exists(Path.Combine(sAutoCADPath, "acad.exe")) Then
                If Directory.Exists(Path.Combine(sAutoCADPath, "Support")) Then
                    ValidAutoCADInstallDirectory = True
                End If
            End If
        End If
    End Function 'END ValidAutoCADInstallDirectory

    '*************************************************************************************************************
    '
    '   Sub:                btnAutoCAD_Click
    '   Description:        - Browses for directry to install AutoCAD based code
    '   Date Created:       31 Mar 2005
    '        Updated:       02 Apr 2005
    '*************************************************************************************************************

    Private Sub btnAutoCAD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAutoCAD.Click

        ' Browse for the AutoCAD dir...
        Dim sSelectedFolder As String = Functions.GetDirectory("Select an AutoCAD Install Directory", _
                                                          Environment.GetFolderPath(System.Environment.SpecialFolder.ProgramFiles), _
                                                          False)

        ' An invalid choice leaves the previously shown folder in place.
        If ValidAutoCADInstallDirectory(sSelectedFolder) Then
            lblInstallDir.Text = sSelectedFolder
        Else
            Dim sCase As String = Functions.ShowAlert("The directory that you have chosen does not seem to be a valid AutoCAD installation directory." & vbCrLf & _
            "Please check your selection and try again", "Invalid Installation Directory", "OK", "", "", 1, 0)
        End If

    End Sub
    'btnAutoCAD_Click

    '*************************************************************************************************************
    '
    '   Sub:                btnInstall_Click
    '   Description:        - Installs AutoCAD based code
    '        Updated:       02 Apr 2005
    '        Updated:       27 Apr 2005    UPDATE ACAD.LSP
    '*************************************************************************************************************

    Private Sub btnInstall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInstall.Click

        Dim bRegasm As Boolean = True
        Dim bExtraction As Boolean = True
        Dim sMessage As String = ""
        Dim sCase As String
        Dim sEmbeddedFileDest As String
        Dim sEmbeddedFile As String

        Try

            ' The label text is the only record of the target folder and is revalidated on every
            ' click.
            If Not ValidAutoCADInstallDirectory(lblInstallDir.Text) Then
                sCase = Functions.ShowAlert("You must choose an AutoCAD installation directory to continue." & vbCrLf & _
                "Please choose an AutoCAD directory before you try again.", "Invalid Install Directory", "OK", "", "", 1, 0)
                Exit Sub
            End If

            ' Checked before the pre-install uninstall, so nothing is changed while AutoCAD is
            ' open.
            If AutoCADisRunning() Then
                sCase = Functions.ShowAlert("AutoCAD seems to be running." & vbCrLf & _
                "Please close AutoCAD before you try again.", "AutoCAD Running", "OK", "", "", 1, 0)
                Exit Sub
            End If

            '   has framework been installed correctly? user could have disturbed registry, etc.
            If Not File.Exists(Path.Combine(System.Runtime.InteropServices.RuntimeEnvironment.GetRuntimeDirectory(), "RegAsm.exe")) Then
                ' RegAsm.exe in the current runtime's directory is needed for both registration
                ' and the pre-install unregister, so it is checked before anything changes.
                sCase = Functions.ShowAlert(".Net Framework not found." & vbCrLf & _
                "Unable to install components.", ".Net Framework Error", "OK", "", "", 1, 0)
                Exit Sub
            End If

            ' Are we Uninstalling ?
            btnUninstall.Tag = "PreInstall"
            ' PerformClick runs btnUninstall_Click synchronously before any file is written. The
            ' "PreInstall" tag makes that handler skip the customised acad.lsp prompt and its
            ' completion messages, and the handler reports failure by setting the tag to "Error".
            btnUninstall.PerformClick()

            ' Only an exception or a failed unregister sets "Error"; files that could not be
            ' deleted during the pre-install pass do not stop the install.
            If CStr(btnUninstall.Tag) = "Error" Then
                Functions.ShowMessage("Error Uninstalling Previous TORVEDOR", "TORVEDOR Update Incomplete", "An error occured while uninstalling previous TORVEDOR components for the selected AutoCAD installation.", "", True, 0)
                Exit Sub
            End If
            ' The tag must be cleared here, otherwise a later click on Uninstall would still run
            ' in silent PreInstall mode.
            btnUninstall.Tag = ""

            ' We save the Embedded file 
            ' If the file is embedded incorrectly it will not save ... it
            ' Should not happen if I did it right
            '**************************************************************************************************************
            '   - AutoCAD Install Directory Extraction
            '************************************************************************************************************** 

            sEmbeddedFileDest = lblInstallDir.Text
            For Each sFile As String In aFiles_AutoCAD_Install
                ' The wait cursor is set per file; Finally restores it if a step throws.
                Me.Cursor = Cursors.WaitCursor
                ' VB's And does not short-circuit, so every file is still extracted after an
                ' earlier failure; the flag only records that at least one failed.
                bExtraction = bExtraction And Functions.SaveEmbeddedFile(sEmbeddedFileDest, sFile)
                Me.Cursor = Cursors.Default
            Next

            '**************************************************************************************************************
            '   -  FIND IT - FIX IT - CREATE IT  - Here we will
            '       Find out where we need to put our file
            '       How we want to save or replace our file.
            '           - have we already loaded this file.
            '           - do we want to completely replace it
            '           - do we want to delete our application lines
            '       Current scenario's are
            '           - Found it
            '           - Replace it
            '           - Fix it with our application commands
            '           - Create it
            '*************************************************************************************************************** 
            '   - AutoCAD Support Directory Extraction
            '************************************************************************************************************** 
            sEmbeddedFileDest = Path.Combine(lblInstallDir.Text, "Support")

            For Each sFile As String In aFiles_AutoCAD_Support
                ' Lower-casing lets the list entry use any case while the Case labels stay
                ' lower-case; paths still use the entry as written.
                sEmbeddedFile = sFile.ToLower

                Select Case sEmbeddedFile

                    '=============================================================================================
                    '   FIND IT - FIX IT - HANDLE THE ACAD.LSP FILE - NOT JUST CREATE IT
                    '=============================================================================================
                    Case "acad.lsp"

                        ' Without an existing acad.lsp the embedded one is written with no prompt.
                        If File.Exists(Path.Combine(sEmbeddedFileDest, sFile)) Then
                            If IsKnownAcadLspHash(Functions.GetFileHash(Path.Combine(sEmbeddedFileDest, sFile))) Then
                                ' we have this version of the file an can replace it
                                Functions.DeleteFileSilent(Path.Combine(sEmbeddedFileDest, sFile))
                                Me.Cursor = Cursors.WaitCursor
                                bExtraction = bExtraction And Functions.SaveEmbeddedFile(sEmbeddedFileDest, sFile)
                                Me.Cursor = Cursors.Default
                            Else
                                'we have no record of this hash so we must be modified.
                                ' At this point of this routine we have not saved a new (or original) version
                                'therefore we found an existing file
                                sMessage = ""
                                ' The dialog repeats while sMessage is empty; "Show Me First"
                                ' clears it so the choice is offered again after the preview.
                                While sMessage = ""
                                    sCase = "The installer detected a file that you have modified with AutoCAD customizations." & vbCrLf
                                    sCase = sCase & "'" & Path.Combine(sEmbeddedFileDest, sFile) & "' needs to be modified or replaced." & vbCrLf
                                    sCase = sCase & vbCrLf
                                    sCase = sCase & "Click 'Replace Anyway' to delete the file with your customizations.  The file will be backed up in the AutoCAD 'Support' directory'." & vbCrLf
                                    sCase = sCase & vbCrLf
                                    sCase = sCase & "Click 'I Will Fix' if you are going to add the appropriate lines yourself.  If the lines are not added the plug-in will not be available within AutoCAD." & vbCrLf
                                    sCase = sCase & vbCrLf
                                    sCase = sCase & "Click 'Show Me First' if you would like to see what needs to be added to your file." & vbCrLf
                                    sCase = sCase & vbCrLf
                                    ' The returned text is compared with the button captions
                                    ' below, so captions and Case labels must stay identical.
                                    sMessage = Functions.ShowAlert(sCase, "Customization Found", "Replace Anyway", "I Will Fix", "Show Me First", 1, 0)
                                    If sMessage = "Show Me First" Then
                                        sCase = "Lines required to be added by Garvador : " & vbCrLf
                                        sCase = sCase & vbCrLf
                                        sCase = sCase & Functions.GetEmbeddedFileAsText("acad.lsp") & vbCrLf
                                        ' ReadAllText puts the user's current file next to the
                                        ' embedded lines for comparison.
                                        Functions.ShowMessage("File Conflict", "Click Details Button to See Existing File", sCase, "Existing acad.lsp : " & vbCrLf & vbCrLf & My.Computer.FileSystem.ReadAllText(Path.Combine(sEmbeddedFileDest, sFile)), True, 0)
                                        sMessage = ""
                                    End If
                                End While

                                Select Case sMessage
                                    Case "Replace Anyway"
                                        Me.Cursor = Cursors.WaitCursor
                                        ' The backup is taken before deletion so the customised
                                        ' file survives a replace; a failure in either step only
                                        ' clears bExtraction.
                                        bExtraction = bExtraction And Functions.BackupAndDeleteFileSilent(Path.Combine(sEmbeddedFileDest, sFile))
                                        bExtraction = bExtraction And Functions.SaveEmbeddedFile(sEmbeddedFileDest, sFile)
                                        Me.Cursor = Cursors.Default
                                    ' The customised file is kept and bExtraction is unchanged, so
                                    ' the completion message still says TORVEDOR has been installed.
                                    Case "I Will Fix"
                                        'do nothing
                                End Select
                            End If
                        Else
                            'file does not exist - lets create it ...
                            Me.Cursor = Cursors.WaitCursor
                            bExtraction = bExtraction And Functions.SaveEmbeddedFile(sEmbeddedFileDest, sFile)
                            Me.Cursor = Cursors.Default
                        End If

                    Case Else ' For all other files in the Support directory
                        Me.Cursor = Cursors.WaitCursor
                        bExtraction = bExtraction And Functions.SaveEmbeddedFile(sEmbeddedFileDest, sFile)
                        Me.Cursor = Cursors.Default
                End Select
            Next



            '**************************************************************************************************************
            '   -  Extract TORVEDOR Files - WE NEED TO HAVE A COPY FOR REFERENCE REMOVEL
            '************************************************************************************************************** 
            sEmbeddedFileDest = sDFMinstall
            ' need to create install directory
            If Not Directory.Exists(sEmbeddedFileDest) Then
                ' CreateDirectory also creates the missing parent folder, so the extraction below
                ' has a target folder.
                Directory.CreateDirectory(sEmbeddedFileDest)
            End If

            For Each sFile As String In aFiles_TORVEDOR_Install_Install
                Me.Cursor = Cursors.WaitCursor
                bExtraction = bExtraction And Functions.SaveEmbeddedFile(sEmbeddedFileDest, sFile)
                Me.Cursor = Cursors.Default
            Next

            '**************************************************************************************************************
            '   -  REGASM
            '************************************************************************************************************** 
            sEmbeddedFileDest = sDFMinstall
            For Each sFile As String In aFiles_TORVEDOR_Install_RegAsm
                Me.Cursor = Cursors.WaitCursor
                ' Registration uses the copies under sDFMinstall, not the AutoCAD folder, so the
                ' TORVEDOR extraction above must come first. And keeps registering the remaining files
                ' after a failure.
                bRegasm = bRegasm And Functions.RegisterAssembly(Path.Combine(sEmbeddedFileDest, sFile))
                Me.Cursor = Cursors.Default
            Next
            '**************************************************************************************************************


            If Not bRegasm Then
                ' DLL REG FAILED - GOT TO BE PERMISSIONS OR FRAMEWORK

                sMessage = Functions.ShowAlert(".Net Framework not found." & vbCrLf & _
                "Unable to install components." & vbCrLf & _
                "An uninstall will now be started.", ".Net Framework Error", "OK", "", "", 1, 0)

                ' Rollback after a failed registration; it runs silently and its own result is not
                ' checked before the tag is cleared.
                btnUninstall.Tag = "PreInstall"
                btnUninstall.PerformClick()
                btnUninstall.Tag = ""
                Exit Sub
            End If

            If bExtraction Then
                sCase = Functions.ShowAlert("TORVEDOR has been installed for the selected AutoCAD installation.", "Installation Complete", "OK", "", "", 1, 0)
            Else
                sCase = Functions.ShowAlert("Some files could not be extracted." & vbCrLf & _
                "Please close all applications and try again", "Installation Incomplete", "OK", "", "", 1, 0)
            End If

        Catch ex As Exception
            ' Reset before the modal message so the wait cursor does not stay up while it is
            ' shown.
            Me.Cursor = Cursors.Default
            Functions.ShowMessage("Error Installing TORVEDOR", "TORVEDOR Installation Incomplete", "An error occured while installing TORVEDOR for the selected AutoCAD installation." & vbCrLf & "An uninstall will now be started.", ex.ToString, True, 0)

            ' Any exception during install triggers the same silent rollback.
            btnUninstall.Tag = "PreInstall"
            btnUninstall.PerformClick()
            btnUninstall.Tag = ""
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    '*************************************************************************************************************
    '
    '   Sub:                btnUninstall_Click
    '   Description:        Uninstalls torvedor components from auto-cad
    '   Date Created:       02 Jan 2003
    '       Revised         02 Apr 2005
    '       Updated:        27 Apr 2005    UPDATE ACAD.LSP
    '*************************************************************************************************************

    Private Sub btnUninstall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUninstall.Click

        Dim bRegasm As Boolean = True
        Dim bDeletion As Boolean = True
        Dim bMsg As Boolean = False
        Dim sCase As String = ""
        Dim sMessage As String = ""
        Dim sEmbeddedFileDest As String
        Dim sEmbeddedFile As String

        Try
            If Not ValidAutoCADInstallDirectory(lblInstallDir.Text) Then
                sMessage = Functions.ShowAlert("You must choose an AutoCAD installation directory to continue." & vbCrLf & _
                "Please choose an AutoCAD directory before you try again.", "Invalid Install Directory", "OK", "", "", 1, 0)
                Exit Sub
            End If

            If AutoCADisRunning() Then
                sMessage = Functions.ShowAlert("AutoCAD seems to be running." & vbCrLf & _
                "Please close AutoCAD before you try again.", "AutoCAD Running", "OK", "", "", 1, 0)
                Exit Sub
            End If

            ' CHECK TO SEE IF OUR SCRIPT FILES HAVE BEEN TOUCHED BEFORE WE DELETE THEM
            sEmbeddedFileDest = Path.Combine(lblInstallDir.Text, "Support")
            For Each sFile As String In aFiles_AutoCAD_Support
                ' Only files that are present are considered, so a missing acad.lsp is not an
                ' error.
                If File.Exists(Path.Combine(sEmbeddedFileDest, sFile)) Then
                    sEmbeddedFile = sFile.ToLower

                    Select Case sEmbeddedFile

                        '=============================================================================================
                        '   FIND IT - FIX IT - HANDLE THE ACAD.LSP FILE - NOT JUST CREATE IT
                        '=============================================================================================
                        Case "acad.lsp"
                            ' With an unknown hash in PreInstall mode the file is left untouched
                            ' and no prompt appears; the install step then asks the user about it
                            ' instead.
                            If IsKnownAcadLspHash(Functions.GetFileHash(Path.Combine(sEmbeddedFileDest, sFile))) Then
                                ' we have this version of the file an can replace it
                                bDeletion = bDeletion And Functions.DeleteFileSilent(Path.Combine(sEmbeddedFileDest, sFile))
                            Else
                                'we have no record of this hash so we must be modified.
                                If Not CStr(btnUninstall.Tag) = "PreInstall" Then

                                    sMessage = ""
                                    While sMessage = ""
                                        sCase = "The installer detected a file that you have modified with AutoCAD customizations." & vbCrLf
                                        sCase = sCase & "'" & Path.Combine(sEmbeddedFileDest, sFile) & "' needs to be modified or deleted." & vbCrLf
                                        sCase = sCase & vbCrLf
                                        sCase = sCase & "Click 'Delete Anyway' to delete the file with your customizations.  The file will be backed up in the AutoCAD 'Support' directory'." & vbCrLf
                                        sCase = sCase & vbCrLf
                                        sCase = sCase & "Click 'I Will Fix' if you are going to remove the appropriate lines yourself.  If the lines are not removed you will receive errors when starting AutoCAD." & vbCrLf
                                        sCase = sCase & vbCrLf
                                        sCase = sCase & "Click 'Show Me First' if you would like to see what needs to be removed from your file." & vbCrLf
                                        sCase = sCase & vbCrLf
                                        sMessage = Functions.ShowAlert(sCase, "Customization Found", "Delete Anyway", "I Will Fix", "Show Me First", 1, 0)
                                        If sMessage = "Show Me First" Then
                                            sCase = "Lines required to be deleted by Garvador : " & vbCrLf
                                            sCase = sCase & vbCrLf
                                            sCase = sCase & Functions.GetEmbeddedFileAsText("acad.lsp") & vbCrLf
                                            Functions.ShowMessage("File Conflict", "Click Details Button to See Existing File", sCase, "Existing acad.lsp : " & vbCrLf & vbCrLf & My.Computer.FileSystem.ReadAllText(Path.Combine(sEmbeddedFileDest, sFile)), True, 0)
                                            sMessage = ""  ' redisplay message
                                        End If
                                    End While

                                    Select Case sMessage
                                        Case "Delete Anyway"
                                            bDeletion = bDeletion And Functions.BackupAndDeleteFileSilent(Path.Combine(sEmbeddedFileDest, sFile))
                                        Case "I Will Fix"
                                            'do nothing
                                    End Select
                                End If
                            End If

                        Case Else
                            ' Other support files are deleted with no hash check or prompt.
                            bDeletion = bDeletion And Functions.DeleteFileSilent(Path.Combine(sEmbeddedFileDest, sFile))
                    End Select
                End If
            Next


            '   ============================================================================================================= 
            '   FRAMEWORK CHECK - LETS MAKE SURE OUR UNREGASM CAN FUNCTION BEFORE WE CLEAR THE REFERENCE FILE DIRECTORY
            '   ============================================================================================================= 
            If Not File.Exists(Path.Combine(System.Runtime.InteropServices.RuntimeEnvironment.GetRuntimeDirectory(), "RegAsm.exe")) Then
                ' This exit comes after the support files above may already have been removed, but
                ' before anything is unregistered or deleted from the AutoCAD folder or
                ' sDFMinstall.
                sMessage = Functions.ShowAlert(".Net Framework not found." & vbCrLf & _
                "Unable to install components.", ".Net Framework Error", "OK", "", "", 1, 0)

                Exit Sub
            End If

            '**************************************************************************************************************
            '   - UnRegAsm
            '************************************************************************************************************** 
            sEmbeddedFileDest = sDFMinstall
            ' Unregistering runs in the reverse order of aFiles_TORVEDOR_Install_RegAsm and must happen
            ' before the copies in sDFMinstall are deleted below, since it works from those files.
            ' A missing copy is skipped and does not count as a failure.
            For Each sFile As String In aFiles_TORVEDOR_Install_UnRegAsm
                If File.Exists(Path.Combine(sEmbeddedFileDest, sFile)) Then
                    Me.Cursor = Cursors.WaitCursor
                    bRegasm = bRegasm And Functions.UnRegisterAssembly(Path.Combine(sEmbeddedFileDest, sFile))
                    Me.Cursor = Cursors.Default
                End If
            Next
            '**************************************************************************************************************


            If Not bRegasm Then
                sMessage = Functions.ShowAlert(".Net Framework not found." & vbCrLf & _
                "Unable to uninstall components.", ".Net Framework Error", "OK", "", "", 1, 0)

                ' Leaving before any deletion keeps the copies so a later run can unregister them;
                ' btnInstall_Click reads this tag and stops.
                btnUninstall.Tag = "Error"
                Exit Sub
            End If

            '**************************************************************************************************************
            '   - AutoCAD Install Directory Deletion
            '************************************************************************************************************** 

            sEmbeddedFileDest = lblInstallDir.Text
            For Each sFile As String In aFiles_AutoCAD_Install
                If File.Exists(Path.Combine(sEmbeddedFileDest, sFile)) Then
                    bDeletion = bDeletion And Functions.DeleteFileSilent(Path.Combine(sEmbeddedFileDest, sFile))
                End If
            Next

            ' These files are only removed; Install never extracts them.
            For Each sFile As String In aFiles_AutoCAD_UnInstall
                If File.Exists(Path.Combine(sEmbeddedFileDest, sFile)) Then
                    ' The result goes to bMsg, so these leftover files never affect the completion
                    ' message.
                    bMsg = Functions.DeleteFileSilent(Path.Combine(sEmbeddedFileDest, sFile))
                End If
            Next

            '**************************************************************************************************************
            '   - AutoCAD Support & TORVEDOR Files Deletion
            '************************************************************************************************************** 
            sEmbeddedFileDest = sDFMinstall
            For Each sFile As String In aFiles_TORVEDOR_Install_Install
                If File.Exists(Path.Combine(sEmbeddedFileDest, sFile)) Then
                    bDeletion = bDeletion And Functions.DeleteFileSilent(Path.Combine(sEmbeddedFileDest, sFile))
                End If
            Next

            For Each Sfile As String In aFiles_TORVEDOR_Install_Uninstall
                If File.Exists(Path.Combine(sEmbeddedFileDest, Sfile)) Then
                    ' Same for these leftover files under sDFMinstall.
                    bMsg = Functions.DeleteFileSilent(Path.Combine(sEmbeddedFileDest, Sfile))
                End If
            Next

            ' In PreInstall mode no completion message is shown, whatever bDeletion holds.
            If Not CStr(btnUninstall.Tag) = "PreInstall" Then
                If bDeletion Then
                    sMessage = Functions.ShowAlert("TORVEDOR has been uninstalled from the selected AutoCAD installation.", "Uninstallation Complete", "OK", "", "", 1, 0)
                Else
                    sMessage = Functions.ShowAlert("Some files could not be deleted." & vbCrLf & _
                    "Please close all applications and try again", "Uninstall Incomplete", "OK", "", "", 1, 0)
                End If
            End If

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            If Not CStr(btnUninstall.Tag) = "PreInstall" Then
                Functions.ShowMessage("Error Uninstalling TORVEDOR", "TORVEDOR Removal Incomplete", "An error occured while uninstalling TORVEDOR for the selected AutoCAD installation.", ex.ToString, True, 0)
            End If
            ' Set in both modes so that a pre-install failure stops btnInstall_Click.
            btnUninstall.Tag = "Error"
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    '*************************************************************************************************************
    '
    '   Sub:                frmInstaller_Load
    '   Description:        Form's on-load routine.
    '   Date Created:       12 Jan 2004
    '       Updated:        02 Apr 2005
    '*************************************************************************************************************

    Private Sub frmInstaller_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim antLic As frmEULA

        Try
            ' A missing image resource is ignored and the form shows without it.
            Me.BackgroundImage = Functions.GetEmbeddedImage("BackdropTexture.gif")
            picLogo.Image = Functions.GetEmbeddedImage("MainInstallerGraphic.gif")
        Catch ex As Exception
            '' do nothing - no gif or memstream not available
            ' gif is set as embedded resource in project properties
        End Try

        Try
            ' A SecurityException here is reported as running from a network location and closes
            ' the form.
            FindAutoCADInstallDirectory()
        Catch ex As System.Security.SecurityException
            Functions.ShowAlert("This application can not be executed from a network location." & vbCrLf & _
            "Please try again, once the application is on this computer.", "Invalid Source Path", "OK", "", "", 1, 0)
            Me.Close()
            Exit Sub
        End Try

        '*** put EULA stuff into an object
        antLic = New frmEULA
        ' The EULA text comes from an embedded .txt resource; the .rtf copy is extracted
        ' separately during install.
        antLic.rtbEula.Text = Functions.GetEmbeddedFileAsText("GARVADOR SYSTEMS INC, TORVEDOR Client.txt")

        ' End terminates the process at once when the EULA is not accepted, without the normal
        ' form shutdown.
        If antLic.ShowDialog() = DialogResult.OK Then
            ' we accept so lets carry on
        Else
            End
        End If

        antLic = Nothing
        '** ENDS EULA HANDLING STUFF

        PopulateArrayLists()
    End Sub

    '*************************************************************************************************************
    '
    '   Sub:                mnuExit_Click
    '   Description:        exit option in menu click handler
    '   Date Created:       12 Jan 2004
    '       Updated:        02 Apr 2005
    '*************************************************************************************************************

    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        Me.Close()
    End Sub

    '*************************************************************************************************************
    '
    '   Sub:                mnuAbout_Click
    '   Description:        about option in menu click handler
    '   Date Created:       12 Jan 2004
    '       Updated:        02 Apr 2005
    '*************************************************************************************************************

    Private Sub mnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbout.Click
        Functions.ShowAbout(Application.ProductName, Application.ProductVersion, "")
    End Sub

End Class
