''' <summary>
''' Uploads one local file to a remote server in chunks as soon as the form loads, showing progress
''' and letting the user stop partway. The Load handler shows the form and then calls UploadFile.
''' UploadFile checks the file, builds a remote client from CoreSettings, gets an authorization
''' hash, and checks the server for a complete, partial or mismatched copy. It then streams the
''' remaining bytes, finalizes, and closes the form. Callers set CoreSettings and FullPath before
''' showing the form and read FormCancelled afterwards. The Cancel button only raises a flag, which
''' the chunk loop reads between reads.
''' </summary>
Friend Class frmRemoteUpload

	Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

	End Sub

	'===================================================================================================
	' Members
	'===================================================================================================
	Private oCoreSettings As TORVEDOR_CoreSettings
	Private sFullPath As String
	''' <summary>
	''' Starts True, so the form reports cancelled unless a run reaches one of the two success
	''' assignments and no error is raised afterwards.
	''' </summary>
	Private bFormCancelled As Boolean = True
	''' <summary>
	''' Raised by the Cancel button and checked once after each chunk is sent.
	''' </summary>
	Private bUserCancelled As Boolean = False
	''' <summary>
	''' When True, a partial server copy is restarted without asking, and the cancel dialog offers
	''' no "Resume Later".
	''' </summary>
	Private bDisableResume As Boolean = False
	''' <summary>
	''' Suppresses the informational alerts and the final error message; the resume and cancel
	''' prompts still appear.
	''' </summary>
	Private bSilentOperation As Boolean = False

	Private Functions As New TORVEDOR_Functions
	Private Constants As New TORVEDOR_Constants
	Private DFMex As New TORVEDOR_Exception
	''' <summary>
	''' Receives ShowAlert results that are never read.
	''' </summary>
	Private sDummy As String

	'===================================================================================================
	' Properties : Public
	'===================================================================================================
	Public Property CoreSettings() As TORVEDOR_CoreSettings
		Get
			Return (oCoreSettings)
		End Get
		Set(ByVal Value As TORVEDOR_CoreSettings)
			oCoreSettings = Value
		End Set
	End Property

	Public Property DisableResume() As Boolean
		Get
			Return (bDisableResume)
		End Get
		Set(ByVal Value As Boolean)
			bDisableResume = Value
		End Set
	End Property

	Public ReadOnly Property FormCancelled() As Boolean
		Get
			Return ((bFormCancelled))
		End Get
	End Property

	Public Property FullPath() As String
		Get
			Return (sFullPath)
		End Get
		Set(ByVal Value As String)
			sFullPath = Value
		End Set
	End Property

	Public Property SilentOperation() As Boolean
		Get
			Return (bSilentOperation)
		End Get
		Set(ByVal Value As Boolean)
			bSilentOperation = Value
		End Set
	End Property

	'===================================================================================================
	' Methods : Private
	'===================================================================================================
    Private Sub UploadFile(Optional ByVal iBufferSize As Integer = 50000)
        ' Each step writes a message into sError and uses Exit Try to skip the remaining steps.
        ' The Finally block then closes the stream and disposes the client on every path, and the
        ' error is reported after that cleanup.
        Dim sError As String = ""
        Dim exCaught As Exception = Nothing
        Dim oUser As PelnoRa.DORVODOR_UserInfo = Nothing
        Dim oFileInfo As New PelnoRa.DORVODOR_FileInfo
        Dim oFileStream As System.IO.FileStream = Nothing

        '---Newer Code
        Dim RemoteDORVODORClient As TORVEDOR_RemoteDORVODORClient = Nothing
        Dim i As Integer
		' VB array bounds are upper indexes, so the default of 50000 gives a 50001-byte buffer for
		' each read.
		Dim binaryChunk(iBufferSize) As Byte
		Dim iStartTicks As Decimal
		Dim dSecElapsed As Decimal
        Dim sPrompt As String = ""
        ' Bytes already on the server when a resume was chosen, otherwise 0; subtracting it makes
        ' speed and ETA count only bytes sent in this run.
        Dim iResumeOffset As Long
        Dim bUploadSuccess As Boolean
        ' Set when the server already holds the full file, so the transfer step is skipped.
        Dim bHandlingFile As Boolean = False
        Dim lWroteSize As Long

        Dim sResumeOption As String = ""
        Try
            '---Validate File
            If Not (System.IO.File.Exists(FullPath)) Then
                sError = "Invalid filename supplied for upload." & vbNewLine & "(" & FullPath & ")"
            Else
                oFileInfo.FullPath = FullPath
                ' Rejecting empty files also keeps the progress percentage from dividing by zero.
                If (oFileInfo.FileSize = 0) Then
                    sError = "Invalid (zero-size) file supplied for upload." & vbNewLine & "(" & FullPath & ")"
                End If
            End If
            If (sError <> "") Then Exit Try

            '---Setup FileSystem Object
            Try
                ' A construction failure is caught here so its message reaches the user instead of
                ' the generic outer handler.
                RemoteDORVODORClient = New TORVEDOR_RemoteDORVODORClient(CoreSettings.DORVODOR_URL, CoreSettings.Timeout, CoreSettings.TransportFormat, CoreSettings.ProxySettings)
            Catch ex As Exception
                sError = DFMex.FormatMessage(ex.Message)
                exCaught = ex
            End Try
            If (sError <> "") Then Exit Try

            '---Setup User Info
            oUser = CoreSettings.oUser
            Try
                ' The hash is stored on the shared user object, which every later server call
                ' receives.
                oUser.AuthorizationHash = RemoteDORVODORClient.FileUpload.GetAuthorizationHash(oUser)
            Catch ex As Exception
                sError = DFMex.FormatMessage(ex.Message)
                exCaught = ex
            End Try
            If (sError <> "") Then Exit Try

            '---Detect Existing Upload
            Try
                ' Exit Try here leaves only this inner block, but the check below it still stops
                ' the upload because sError is set.
                If RemoteDORVODORClient.FileUpload.FileBeingProcessed(oFileInfo, oUser) Then
                    sError = "File is already being processed on server." & vbNewLine & "Contact your local administrator for support."
                    Exit Try
                End If

                If RemoteDORVODORClient.FileUpload.FileExists(oFileInfo, oUser) Then
                    '---File already Uploaded
                    If (RemoteDORVODORClient.FileUpload.VerifyFileCompletion(oFileInfo, oUser) = True) Then
                        If bSilentOperation = False Then
                            sDummy = Functions.ShowAlert("The file has already been uploaded to the server." & vbNewLine & "The file will be moved to the processing queue.", "Upload Complete", "OK", "", "", 1, 0)
                        End If
                        ' The server copy is complete, so it is only finalized and no bytes are
                        ' sent.
                        bUploadSuccess = RemoteDORVODORClient.FileUpload.FinalizeUpload(oFileInfo, oUser)
                        If bUploadSuccess = False Then sError = "Error finializing upload on remote server."
                        bFormCancelled = False
                        bHandlingFile = True
                        Exit Try
                    End If

                    '---File Partially Uploaded
                    If RemoteDORVODORClient.FileUpload.GetFileSize(oFileInfo, oUser) < oFileInfo.FileSize Then
                        ' The server copy is smaller than the local file, so this is an
                        ' interrupted upload; with resume disabled it is restarted without
                        ' prompting.
                        If Me.bDisableResume = True Then
                            sResumeOption = "Start Over"
                        Else
                            sPrompt = "A previous upload of this file has been cancelled." & vbCrLf & vbCrLf
                            sPrompt &= "Click 'Resume' to finish the previous upload." & vbCrLf
                            sPrompt &= "Click 'Start Over' to discard the previous upload." & vbCrLf
                            sResumeOption = Functions.ShowAlert(sPrompt, "Previous Upload Detected", "Resume", "Start Over", "", 1, 0)
                        End If

                        ' Any reply other than "Start Over" is treated as a resume.
                        If sResumeOption = "Start Over" Then
                            '---Restart From Scratch
                            bUploadSuccess = RemoteDORVODORClient.FileUpload.CancelUpload(oFileInfo, oUser)
                            iResumeOffset = 0
                        Else
                            ' For example, if the server holds 120000 of 300000 bytes, the offset
                            ' becomes 120000.
                            iResumeOffset = RemoteDORVODORClient.FileUpload.GetFileSize(oFileInfo, oUser)
                        End If

                        ' Only the inner Try is left, so control falls through to the transfer
                        ' step.
                        Exit Try
                    End If

                    '---File Corrupted
                    If bSilentOperation = False Then
                        sDummy = Functions.ShowAlert("A corrupt version of the file has been found on the server, which will now be replaced.." & vbNewLine & "If this conditions persists contact your local administrator for support.", "Error Being Repaired", "OK", "", "", 1, 0)
                    End If
                    ' The server copy is neither complete nor smaller, so it is cancelled before
                    ' control falls through to the transfer.
                    bUploadSuccess = RemoteDORVODORClient.FileUpload.CancelUpload(oFileInfo, oUser)
                End If
            Catch ex As Exception
                sError = DFMex.FormatMessage(ex.Message)
                exCaught = ex
            End Try
            ' Skips the transfer after an error, or when the complete-copy branch already handled
            ' the file.
            If bHandlingFile Or Not (sError = "") Then Exit Try

            '---Transfer the File
            oFileStream = New System.IO.FileStream(oFileInfo.FullPath, System.IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
            ' TickCount is in milliseconds; this is the start point for speed and ETA.
            iStartTicks = System.Environment.TickCount
            Try
                If RemoteDORVODORClient.FileUpload.FileExists(oFileInfo, oUser) Then
                    ' Seeks the local stream to the server's current size so only the missing
                    ' bytes are read; the size is queried again here rather than taken from
                    ' iResumeOffset.
                    oFileStream.Position = RemoteDORVODORClient.FileUpload.GetFileSize(oFileInfo, oUser)
                End If
            Catch ex As Exception
                sError = DFMex.FormatMessage(ex.Message)
                exCaught = ex
            End Try
            If (sError <> "") Then Exit Try

            '---Upload File
            i = oFileStream.Read(binaryChunk, 0, binaryChunk.GetLength(0))
            Do While i > 0
                Try
                    ' The returned size is used as the server's running total for the progress
                    ' display.
                    lWroteSize = RemoteDORVODORClient.FileUpload.UploadChunk(oFileInfo, binaryChunk, i, oUser)
                Catch ex As Exception
                    sError = DFMex.FormatMessage(ex.Message)
                    exCaught = ex
                End Try
                If (sError <> "") Then Exit Try

                '---Progress Check
                Application.DoEvents()

                dSecElapsed = (System.Environment.TickCount - iStartTicks) / 1000

                ' For example, 150000 of 300000 bytes written gives 50.
                pbUpload.Value = CInt((lWroteSize / CDbl(oFileInfo.FileSize)) * 100)
                ' Skipped while no whole millisecond has passed, avoiding division by zero.
                If dSecElapsed > 0 Then _
                lblTransfered.Text = Functions.FormatFileLen(lWroteSize) & " / " & Functions.FormatFileLen(oFileInfo.FileSize) & " @ " & Functions.FormatFileLen((lWroteSize - iResumeOffset) / dSecElapsed) & "/Sec"
                ' Seconds per byte sent in this run times the bytes left; for example, 10 s for
                ' 100000 bytes with 200000 left gives 20 s.
                If dSecElapsed > 0 Then _
                lblTimeRemaining.Text = Functions.FormatSeconds(Convert.ToInt64((dSecElapsed / (lWroteSize - iResumeOffset)) * (oFileInfo.FileSize - lWroteSize)), 3)

                '---User Interrupting Check
                If bUserCancelled Then
                    ' Without resume, the user can only continue or discard everything.
                    If bDisableResume Then
                        sPrompt = "You have chosen to cancel the file upload." & vbCrLf & vbCrLf
                        sPrompt &= "Click 'Continue' to finish this file upload now." & vbCrLf
                        sPrompt &= "Click 'Cancel Upload' to discard all progress." & vbCrLf
                        sResumeOption = Functions.ShowAlert(sPrompt, "Upload Cancelled", "Continue", "Cancel Upload", "", 1, 0)

                    Else
                        sPrompt = "You have chosen to cancel the file upload." & vbCrLf & vbCrLf
                        sPrompt &= "Click 'Continue' to finish this file upload now." & vbCrLf
                        sPrompt &= "Click 'Resume Later' to finish this upload later." & vbCrLf
                        sPrompt &= "Click 'Cancel Upload' to discard all progress." & vbCrLf
                        sResumeOption = Functions.ShowAlert(sPrompt, "Upload Cancelled", "Continue", "Resume Later", "Cancel Upload", 1, 0)

                    End If

                    ' "Continue" clears the flag and the loop keeps sending. "Resume Later" leaves
                    ' the server copy in place for a later resume. "Cancel Upload" asks the server
                    ' to discard it. Any other reply leaves the flag set, so the prompt returns
                    ' after the next chunk.
                    Select Case sResumeOption
                        Case "Continue"
                            bUserCancelled = False
                        Case "Resume Later"
                            bFormCancelled = True
                            Exit Try
                        Case "Cancel Upload"
                            RemoteDORVODORClient.FileUpload.CancelUpload(oFileInfo, oUser)
                            bFormCancelled = True
                            Exit Try
                    End Select
                End If

                i = oFileStream.Read(binaryChunk, 0, binaryChunk.GetLength(0))
            Loop

            '---Finalize Upload
            Try
                ' Runs only after Read returns 0, meaning the whole file has been sent.
                bUploadSuccess = RemoteDORVODORClient.FileUpload.FinalizeUpload(oFileInfo, oUser)
                If bUploadSuccess = False Then sError = "Error finializing upload on remote server."
            Catch ex As Exception
                sError = DFMex.FormatMessage(ex.Message)
                exCaught = ex
            End Try
            If (sError <> "") Then Exit Try

            '---If Here, We Successfully Uploaded the File
            bFormCancelled = False
        Catch ex As Exception
            ' Catches failures outside the inner handlers, such as opening the local file.
            sError = "An unexpected error occurred while uploading file." & vbNewLine
            sError &= DFMex.FormatMessage(ex.Message)
            exCaught = ex
        Finally
            If IsNothing(oFileStream) = False Then
                ' Runs on every exit path, including Exit Try and exceptions.
                oFileStream.Flush()
                oFileStream.Close()
                oFileStream = Nothing
            End If

            oUser = Nothing

            '---Cleanup
            If IsNothing(RemoteDORVODORClient) = False Then RemoteDORVODORClient.Dispose()
        End Try

        ' Reported after cleanup; forcing the cancelled flag overrides the False set in the
        ' complete-copy branch when finalizing failed.
        If sError <> "" Then
            If bSilentOperation = False Then
                If IsNothing(exCaught) = True Then
                    Functions.ShowMessage("Upload Error", "Could not Upload File", sError, "", True, 0)
                Else
                    Functions.ShowMessage("Upload Error", "Could not Upload File", sError, exCaught.ToString, True, 0)
                End If
            End If
            bFormCancelled = True
        End If

        ' The form closes itself after every outcome, so callers rely on FormCancelled rather than
        ' on the form staying open.
        Me.Close()
    End Sub

	'===================================================================================================
	' Methods : Event Handlers
	'===================================================================================================
	Private Sub frmRemoteUpload_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Me.BackgroundImage = Functions.UI.GetEmbeddedImage("BackdropTexture.gif")
		' Show and Refresh draw the form before UploadFile, which runs on the UI thread and keeps
		' Load from returning until it finishes.
		Me.Show()
		Me.Refresh()
		Functions.UI.ValidateFormPosition(Me)

		' Passing 50000 matches the default buffer size.
		UploadFile(50000)
	End Sub

	Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
		' Only raises the flag; the upload loop acts on it after the current chunk.
		bUserCancelled = True
	End Sub

End Class
