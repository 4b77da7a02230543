''' <summary>
''' Installer helpers built on the TORVEDOR_Functions base class. They read and extract resources
''' embedded in the executing assembly, do file operations that report failure as False instead of
''' throwing, show a file picker and an about dialog, and register assemblies for COM. The resource
''' methods share one naming rule: the assembly name, a dot, then an AI_Constants value.
''' SaveEmbeddedFile writes the resource under that same value in the folder it is given.
''' RegisterAssembly and UnRegisterAssembly run the runtime's RegAsm.exe through RunHidden and judge
''' success by its exit code, while the _OLD pair works in-process through RegistrationServices.
''' </summary>
Friend Class AI_Functions
    Inherits DFMcore.TORVEDOR_Functions


	''' <summary>
	''' Loads sFile with LoadFrom and registers it for COM with SetCodeBase, so the registry records
	''' the file's path. Any exception, a load failure included, gives False.
	''' </summary>
	Private Function RegisterAssembly_OLD(ByVal sFile As String) As Boolean
		Dim oAssembly As System.Reflection.Assembly
		Dim oRegisterer As System.Runtime.InteropServices.RegistrationServices
		Try
			oRegisterer = New System.Runtime.InteropServices.RegistrationServices
			oAssembly = System.Reflection.Assembly.LoadFrom(sFile)
			Return oRegisterer.RegisterAssembly(oAssembly, System.Runtime.InteropServices.AssemblyRegistrationFlags.SetCodeBase)
		Catch ex As Exception
			Return False

		Finally
			oRegisterer = Nothing
			oAssembly = Nothing
		End Try
	End Function
	''' <summary>
	''' In-process counterpart of RegisterAssembly_OLD: it loads the file and removes its COM
	''' registration, returning False on any exception.
	''' </summary>
	Private Function UnRegisterAssembly_OLD(ByVal sFile As String) As Boolean
		Dim oAssembly As System.Reflection.Assembly
		Dim oRegisterer As System.Runtime.InteropServices.RegistrationServices
		Try
			oRegisterer = New System.Runtime.InteropServices.RegistrationServices
			oAssembly = System.Reflection.Assembly.LoadFrom(sFile)
			Return oRegisterer.UnregisterAssembly(oAssembly)
		Catch ex As Exception
			Return False
		Finally
			oRegisterer = Nothing
			oAssembly = Nothing
		End Try
	End Function

	''' <summary>
	''' Fills the dialog's three labels, putting in defaults for blank arguments, and shows it
	''' modally. The form is disposed only after ShowDialog returns. No argument may be Nothing,
	''' because each one is trimmed before the blank check.
	''' </summary>
	Public Sub ShowAbout(ByVal sApplication As String, ByVal sVersion As String, Optional ByVal sLegal As String = "")
		Dim frmSA As frmShowAbout
		frmSA = New frmShowAbout

		If sLegal.Trim = "" Then
			frmSA.lblLegal.Text = "©2003-2006 Garvador Systems, Inc." & vbCrLf & "All rights reserved."
		Else
			frmSA.lblLegal.Text = sLegal
		End If
		If sApplication.Trim = "" Then
			frmSA.lblApp.Text = "TORVEDOR"
		Else
			frmSA.lblApp.Text = sApplication
		End If

		' With no version passed, the label shows the executing assembly's four-part version, such
		' as 1.2.0.0. If reading it throws, the label is left unchanged.
		If sVersion.Trim = "" Then
			Try
				frmSA.lblVersion.Text = System.Reflection.Assembly.GetExecutingAssembly().GetName().Version.ToString
			Catch ex As Exception
			End Try
		Else
			frmSA.lblVersion.Text = sVersion
		End If


		frmSA.ShowDialog()
		'tidy
		If Not IsNothing(frmSA) Then frmSA.Dispose()
	End Sub




    ''' <summary>
    ''' Moves sFile aside by copying it into the same folder with the current time, as an OLE
    ''' Automation date number, inserted before the extension: acad.lsp becomes
    ''' acad.&lt;number&gt;.lsp. If the copy fails, nothing is deleted. If the delete fails, the
    ''' copy stays and False is returned.
    ''' </summary>
    Friend Function BackupAndDeleteFileSilent(ByVal sFile As String) As Boolean
        Try
            'copy the file
            System.IO.File.Copy(sFile, System.IO.Path.Combine(System.IO.Path.GetDirectoryName(sFile), System.IO.Path.GetFileNameWithoutExtension(sFile) & "." & Now.ToOADate & System.IO.Path.GetExtension(sFile)))
            'now delete the file
            System.IO.File.Delete(sFile)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

	''' <summary>
	''' Joins the parts left to right with Path.Combine. Unpassed optional parts are empty strings,
	''' which Path.Combine leaves out, so the IsNothing checks skip only parts passed as Nothing. A
	''' rooted later part replaces everything before it.
	''' </summary>
	Public Function CombinePath(ByVal sPath1 As String, ByVal sPath2 As String, Optional ByVal sPath3 As String = "", Optional ByVal sPath4 As String = "", Optional ByVal sPath5 As String = "", Optional ByVal sPath6 As String = "", Optional ByVal sPath7 As String = "", Optional ByVal sPath8 As String = "") As String
		Dim sFinalPath As String = ""
		sFinalPath = sPath1
		If Not IsNothing(sPath2) Then
			sFinalPath = System.IO.Path.Combine(sFinalPath, sPath2)
		End If
		If Not IsNothing(sPath3) Then
			sFinalPath = System.IO.Path.Combine(sFinalPath, sPath3)
		End If
		If Not IsNothing(sPath4) Then
			sFinalPath = System.IO.Path.Combine(sFinalPath, sPath4)
		End If
		If Not IsNothing(sPath5) Then
			sFinalPath = System.IO.Path.Combine(sFinalPath, sPath5)
		End If
		If Not IsNothing(sPath6) Then
			sFinalPath = System.IO.Path.Combine(sFinalPath, sPath6)
		End If
		If Not IsNothing(sPath7) Then
			sFinalPath = System.IO.Path.Combine(sFinalPath, sPath7)
		End If
		If Not IsNothing(sPath8) Then
			sFinalPath = System.IO.Path.Combine(sFinalPath, sPath8)
		End If
		Return sFinalPath
	End Function

    Friend Function DeleteFileSilent(ByVal sFile As String) As Boolean
        Try
            System.IO.File.Delete(sFile)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function



    '##############################################################################################################################################################################
	Friend Function GetFile(Optional ByVal sInitialDir As String = "", Optional ByVal sTitle As String = "Select a File", Optional ByVal sFilter As String = "File (*.*)|*.*", Optional ByVal bMultiSelect As Boolean = False) As String
        Dim strReturn As String
        Dim dlgSelect As System.Windows.Forms.OpenFileDialog

        ' Returns the chosen path, or with bMultiSelect the chosen paths joined by "|", and an
        ' empty string on Cancel. If setting sInitialDir throws, the dialog starts on the desktop
        ' instead.
        dlgSelect = New System.Windows.Forms.OpenFileDialog
        If sInitialDir = "" Then
            dlgSelect.InitialDirectory = ""
        Else
            Try
                dlgSelect.InitialDirectory = sInitialDir
            Catch ex As Exception
                dlgSelect.InitialDirectory = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Desktop)
            End Try
        End If
        dlgSelect.Title = sTitle
        dlgSelect.Filter = sFilter
        dlgSelect.FilterIndex = 1
        dlgSelect.RestoreDirectory = False
        dlgSelect.Multiselect = bMultiSelect
        dlgSelect.CheckFileExists = True
        dlgSelect.DereferenceLinks = True

        strReturn = ""
        ' Callers split the result on "|" to get separate paths; with a single selection FileNames
        ' holds one entry, so no separator appears.
        If dlgSelect.ShowDialog = Windows.Forms.DialogResult.OK Then
            'there could be more than 1
            strReturn = Join(dlgSelect.FileNames, "|")
        End If
        Return strReturn
    End Function

    ''' <summary>
    ''' Tries to open the file for writing with no sharing. Under On Error Resume Next, any failure
    ''' sets Err and makes the result True, including a missing file or denied access. On success
    ''' the implicit return value stays False.
    ''' </summary>
    Friend Function FileLocked(ByVal sFileName As String) As Boolean
        On Error Resume Next

        Dim fs As System.IO.Stream = System.IO.File.Open(sFileName, IO.FileMode.Open, IO.FileAccess.Write, IO.FileShare.None)
        fs.Close()
        If Err.Number <> 0 Then
            FileLocked = True
            Err.Clear()
        End If
    End Function



    ''' <summary>
    ''' Returns the size in bytes from FileInfo.Length. There is no handler here, so a missing file
    ''' throws FileNotFoundException to the caller.
    ''' </summary>
    Friend Function GetFileSize(ByVal vstrFileInfo As String) As Long
        Dim fiFileInfo As System.IO.FileInfo
        fiFileInfo = New System.IO.FileInfo(vstrFileInfo)

        GetFileSize = fiFileInfo.Length

        fiFileInfo = Nothing
    End Function

    '##############################################################################################################################################################################
    ' USAGE        
    '               imgPic.Image=GetEmbeddedImage(AI_Constants.UI_Embedded_UI_Stationary)
    Friend Function GetEmbeddedImage(ByVal sEmbeddedImageConstant As String) As System.Drawing.Image
        ' Resource names take the form "<assembly name>.<constant>". For example, assembly X and
        ' "TORVEDOR_logo.ico" give "X.TORVEDOR_logo.ico".
        Dim sProjectName As String = System.Reflection.Assembly.GetExecutingAssembly().GetName().Name.ToString
        Dim sResourcePath As String = sProjectName & "." & sEmbeddedImageConstant

        ' When no resource matches, FromStream receives Nothing and throws to the caller. The
        ' stream is not closed here, and an Image built from a stream needs that stream open while
        ' the image is in use.
        Return System.Drawing.Image.FromStream(System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream(sResourcePath))
    End Function

    '##############################################################################################################################################################################
    ' USAGE
    '               Dim sText as string = ""
    '               sText = GetEmbeddedFileAsText(AI_Constants.UI_Embedded_File_EULA)
    Friend Function GetEmbeddedFileAsText(ByVal sEmbeddedImageConstant As String) As String

        Dim sProjectName As String = ""
        Dim sEmbeddedFile As String = ""
        Dim oStream As System.IO.Stream = Nothing
        Dim oReader As System.IO.StreamReader = Nothing

        Dim sRead As String = ""
        ' Returns the whole resource as text, or an empty string if the resource is absent or
        ' reading fails. StreamReader honours a byte-order mark and otherwise reads UTF-8.
        GetEmbeddedFileAsText = ""

        Try
            sProjectName = System.Reflection.Assembly.GetExecutingAssembly().GetName().Name.ToString
            sEmbeddedFile = sProjectName & "." & sEmbeddedImageConstant

            oStream = System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream(sEmbeddedFile)

            ' Exit Try skips the reading but still runs Finally, so a missing resource leaves the
            ' empty string set above.
            If IsNothing(oStream) Then Exit Try

            oReader = New System.IO.StreamReader(oStream)
            sRead = oReader.ReadToEnd()

            GetEmbeddedFileAsText = sRead

        Catch ex As Exception
            GetEmbeddedFileAsText = ""
        Finally
            If Not IsNothing(oStream) Then oStream.Close()
            If Not IsNothing(oReader) Then oReader.Close()
            oStream = Nothing
            oReader = Nothing
        End Try
    End Function


    Friend Function RegisterAssembly(ByVal sFile As String) As Boolean

        ' Wrapping sFile in double quotes keeps a path that contains spaces as one RegAsm
        ' argument.
        Dim sQuote As String = Chr(34)
        Dim sRegAsmPath As String
        Dim iStatus As Integer

        Try
            ' RegAsm is taken from the folder of the runtime this process runs on, not from a
            ' fixed path.
            sRegAsmPath = System.IO.Path.Combine(System.Runtime.InteropServices.RuntimeEnvironment.GetRuntimeDirectory(), "RegAsm.exe")
            If System.IO.File.Exists(sRegAsmPath) Then
                ' RunHidden waits until RegAsm exits, so the call is complete before this returns.
                ' RegAsm exits with 0 only when it registered the file.
                iStatus = RunHidden(sRegAsmPath, sQuote & sFile & sQuote & " /codebase")
                Return iStatus = 0
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Mirror of RegisterAssembly that passes /unregister. The same rule applies: exit code 0 means
    ''' True, and a missing RegAsm or any exception means False.
    ''' </summary>
    Friend Function UnRegisterAssembly(ByVal sFile As String) As Boolean
        Dim sQuote As String = Chr(34)
        Dim sRegAsmPath As String
        Dim iStatus As Integer

        Try
            sRegAsmPath = System.IO.Path.Combine(System.Runtime.InteropServices.RuntimeEnvironment.GetRuntimeDirectory(), "RegAsm.exe")
            If System.IO.File.Exists(sRegAsmPath) Then
                iStatus = RunHidden(sRegAsmPath, sQuote & sFile & sQuote & " /unregister")
                Return iStatus = 0
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Runs sProgram without a window, waits for it to exit and returns its exit code.
    ''' </summary>
    Private Function RunHidden(ByVal sProgram As String, ByVal sArguments As String) As Integer
        ' UseShellExecute must be False for CreateNoWindow to take effect, so sProgram is started
        ' directly rather than through the shell.
        Dim oStartInfo As New System.Diagnostics.ProcessStartInfo(sProgram, sArguments)
        oStartInfo.UseShellExecute = False
        oStartInfo.CreateNoWindow = True
        ' A failure to start throws out of this method, and both callers catch it and return
        ' False. Using disposes the process handle after the exit code has been read.
        Using oProcess As System.Diagnostics.Process = System.Diagnostics.Process.Start(oStartInfo)
            oProcess.WaitForExit()
            Return oProcess.ExitCode
        End Using
    End Function

    '##############################################################################################################################################################################
    ' Usage
    '           SaveEmbeddedFile("C:\windows\temp","MyImages.dll")
    Friend Function SaveEmbeddedFile(ByVal sSavePath As String, ByVal sEmbeddedImageConstant As String) As Boolean

        ' Writes the resource named by the assembly name plus sEmbeddedImageConstant to a file of
        ' that constant's name inside sSavePath, and returns True. If no resource matches, it
        ' returns False before any file is created.
        Dim sProjectName As String = ""
        Dim aryByte() As Byte
        Dim fsOut As System.IO.FileStream = Nothing
        Dim sEmbeddedFile As String = ""
        Dim strmImage As System.IO.Stream = Nothing
        Dim iRead As Integer = 0

        Try

            sProjectName = System.Reflection.Assembly.GetExecutingAssembly().GetName().Name.ToString
            sEmbeddedFile = sProjectName & "." & sEmbeddedImageConstant

            strmImage = System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream(sEmbeddedFile)

            If IsNothing(strmImage) Then
                Return False
            End If

            ' FileMode.Create replaces an existing file. If the folder is missing, the constructor
            ' throws, and the Catch shows the message and returns False.
            fsOut = New System.IO.FileStream(System.IO.Path.Combine(sSavePath, sEmbeddedImageConstant), System.IO.FileMode.Create)

            ' The buffer covers the whole resource, so a 40,000-byte resource gives indices 0 to
            ' 39,999. One Read fills it, and only the count Read reports is written.
            ReDim aryByte(strmImage.Length - 1)
            iRead = strmImage.Read(aryByte, 0, strmImage.Length)
            fsOut.Write(aryByte, 0, iRead)

            Return True

        Catch ex As Exception
            ' ShowMessage reports the failure before False is returned. Finally still closes both
            ' streams, so a partly written file can remain in sSavePath.
            SaveEmbeddedFile = False
            ShowMessage("Error save embedded file", "Error save embedded file", ex.Message, ex.ToString)
        Finally
            If Not IsNothing(strmImage) Then strmImage.Close()
            If Not IsNothing(fsOut) Then fsOut.Close()
            strmImage = Nothing
            aryByte = Nothing
            fsOut = Nothing
        End Try
    End Function

End Class
