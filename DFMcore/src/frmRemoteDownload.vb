Partial Friend Class frmRemoteDownload
    Inherits System.Windows.Forms.Form

#Region " THIS IS THE BEGINNING OF MY GLOBAL VARIABLES "


    Private oCoreSettings As TORVEDOR_CoreSettings
    Private sFullPath As String
    ''' <summary>
    ''' Starts True, so the caller sees "cancelled" unless a path explicitly clears it. Only a
    ''' verified download, or a local copy that already matches, sets it False.
    ''' </summary>
    Private bFormCancelled As Boolean = True
    Private bUserCancelled As Boolean = False
    Private bDisableResume As Boolean = False
    Private bSilentOperation As Boolean = False

    Private Functions As New TORVEDOR_Functions
    Private sDummy As String

#End Region
#Region " THIS IS THE BEGINNING OF MY CLASS PROPERTIES "

    Public Property CoreSettings() As TORVEDOR_CoreSettings
        Get
            Return oCoreSettings
        End Get
        Set(ByVal Value As TORVEDOR_CoreSettings)
            oCoreSettings = Value
        End Set
    End Property

    ''' <summary>
    ''' When True, a partial local file is always restarted, and cancelling offers no 'Resume
    ''' Later'.
    ''' </summary>
    Public Property DisableResume() As Boolean
        Get
            Return bDisableResume
        End Get
        Set(ByVal Value As Boolean)
            bDisableResume = Value
        End Set
    End Property

    Public ReadOnly Property FormCancelled() As Boolean
        Get
            'returns false if a download was interuppted before completion
            'returns true if a download was started or finished
            Return bFormCancelled
        End Get
    End Property

    Public Property FullPath() As String
        Get
            Return sFullPath
        End Get
        Set(ByVal Value As String)
            sFullPath = Value
        End Set
    End Property

    ''' <summary>
    ''' Suppresses the "already downloaded", "corrupt file" and error messages, but not the
    ''' Resume/Start Over or cancel prompts.
    ''' </summary>
    Public Property SilentOperation() As Boolean
        Get
            Return bSilentOperation
        End Get
        Set(ByVal Value As Boolean)
            bSilentOperation = Value
        End Set
    End Property

#End Region
#Region " THIS IS THE BEGINNING OF MY CLASS METHODS "


    ''' <summary>
    ''' Runs on the UI thread from Load and blocks until the file is verified, skipped, cancelled or
    ''' failed. Each chunk asks for at most iBufferSize bytes (50,000 by default), starting at the
    ''' current local length.
    ''' </summary>
    Private Sub DownloadFile(Optional ByVal iBufferSize As Integer = 50000)

        '******************************************************************
        '* Purpose: Downloads a file
        '* This function is basicaly an overloaded remote stream copy
        '*   downloading the file in chunks until an empty chunk is
        '*   returned in a way similar to the function StreamCopy
        '******************************************************************


        'Local files or directories
        Dim oServer As TORVEDOR_RemoteDORVODORClient = Nothing
        Dim oException As New TORVEDOR_Exception
        Dim sError As String = ""
        Dim oException2 As Exception = Nothing
        Dim oUser As PelnoRa.DORVODOR_UserInfo = Nothing
        Dim fsLocalFile As System.IO.FileStream = Nothing
        Dim yChunk(iBufferSize) As Byte
        ' The loop reads this after every DownloadChunk call. A value of 0 or less ends the
        ' download.
        Dim iBytesRead As Integer
        Dim bFileExists As Boolean
        ' Bytes already on disk before this session. Speed and time left count only bytes fetched
        ' now. For example, resuming at 4,000,000 of 10,000,000, after 2 s with 5,000,000 on disk:
        ' speed is 1,000,000 / 2 = 500,000 bytes/s, and time left is (2 / 1,000,000) * 5,000,000 =
        ' 10 s.
        Dim iBytesDownloaded As Long = 0
        ' TickCount is in milliseconds and wraps to negative after about 24.9 days of uptime. The
        ' dRunTime > 0 checks below skip the labels while elapsed time is zero or negative.
        Dim dStartTime As Decimal = 0
        Dim dRunTime As Decimal = 0
        Dim fiFileInfo As System.IO.FileInfo = Nothing

        Dim sLocalFileHash As String = ""
        Dim sRemoteFileHash As String = ""
        Dim iRemoteSize As Long = 0
        Dim sAlert As String = ""
        Dim sResult As String = ""


#Region " THIS CODE WILL DETERMINE IF A DOWNLOAD CAN/SHOULD BEGIN "
        'NOTE: Remember that a file can not reach this step unless it does not
        'already exist locally...

        'make sure we have a file on the client computer to work with...
        Try
            fiFileInfo = New System.IO.FileInfo(FullPath)

            'do a sanity check on the system file...
            Try
                bFileExists = fiFileInfo.Exists
            Catch exSanityCheck As Exception
                sError = "Invalid filename supplied for download." & vbNewLine & "(" & FullPath & ")"
            End Try
            ' Every stage records sError and leaves through Exit Try. The Finally block releases
            ' resources and the error is shown after it.
            If sError <> "" Then Exit Try

            'make sure we can connect to the remote server...
            Try
                ' CoreSettings and FullPath must be set before the form loads. If either is
                ' Nothing, the outer Catch reports it.
                oServer = New TORVEDOR_RemoteDORVODORClient(CoreSettings.DORVODOR_URL, CoreSettings.Timeout, CoreSettings.TransportFormat, CoreSettings.ProxySettings)
            Catch exConnect As Exception
                sError = oException.FormatMessage(exConnect.Message)
                oException2 = exConnect
            End Try
            If sError <> "" Then Exit Try

            'get the authorization hash so we can try to download the file...
            oUser = CoreSettings.oUser
            Try
                oUser.AuthorizationHash = oServer.FileDownload.GetAuthorizationHash(oUser)
            Catch exAuth As Exception
                sError = oException.FormatMessage(exAuth.Message)
                oException2 = exAuth
            End Try
            If sError <> "" Then Exit Try

            'access the file hash and verify that the file exists...
            Try
                ' Only the file name is sent to the server. The local directory in FullPath plays
                ' no part in the lookup.
                If oServer.FileDownload.FileExists(fiFileInfo.Name, oUser) = False Then
                    sError = "Source file not found on remote server."
                    Exit Try
                Else
                    sRemoteFileHash = oServer.FileDownload.GetFileHash(fiFileInfo.Name, oUser)
                    iRemoteSize = oServer.FileDownload.GetFileSize(fiFileInfo.Name, oUser)
                End If
            Catch exHash As Exception
                sError = oException.FormatMessage(exHash.Message)
                oException2 = exHash
            End Try
            If sError <> "" Then Exit Try

            'if the file already exists locally... 
            If IO.File.Exists(FullPath) Then
                'access the local file's hash value if necessary
                sLocalFileHash = Functions.GetFileHash(fiFileInfo.FullName)
                'if the local file hash value is found to be identical to the
                'remote file hash value AND the file sizes are identical,
                'then the file has already been downloaded and there is
                'nothing left to do.
                If sLocalFileHash = sRemoteFileHash And fiFileInfo.Length = iRemoteSize Then
                    'if we arent displayin a warning dialog, then skip the message display
                    If bSilentOperation = False Then sDummy = Functions.ShowAlert("The file has already been downloaded from the server.", "Download Complete", "OK", "", "", TORVEDOR_ButtonAlignment.Center, TORVEDOR_ButtonOrder.Default)

                    'this additional flag variable tells the calling procedure
                    'whether the form reached completion or was prematurley cancelled
                    bFormCancelled = False
                    ' Skips the download. Finally still runs, and no message follows because
                    ' sError is empty.
                    Exit Try

                ElseIf fiFileInfo.Length < iRemoteSize Then
                    'if the server settings do not allow file resuming, 
                    'then simply prepare to restart the download again...
                    If bDisableResume = True Then
                        sResult = "Start Over"
                    Else
                        'otherwise, if file resuming is allowed, then ask the user
                        'if they want to try to resume the previous download or restart it...
                        sAlert = "A previous download of this file has been cancelled." & vbNewLine & vbNewLine
                        sAlert &= "Click 'Resume' to finish the previous download." & vbNewLine
                        sAlert &= "Click 'Start Over' to discard the previous download." & vbNewLine
                        ' Any result other than "Start Over" resumes from the current local
                        ' length.
                        sResult = Functions.ShowAlert(sAlert, "Previous Download Detected", "Resume", "Start Over", "", TORVEDOR_ButtonAlignment.Center, TORVEDOR_ButtonOrder.Default)
                    End If

                    'if the result is to start the download over,
                    'then delete what we have now and prepare for a new download
                    If sResult = "Start Over" Then
                        'if the user wants to start the download over
                        'then delete the local version of the file
                        'and prepare for starting from the beginning
                        fiFileInfo.Delete()
                        ' Applies only in the Start Over case. The deleted file is recreated empty
                        ' by the Append open below.
                        iBytesDownloaded = 0
                    Else
                        'if the user wants to resume the last download
                        'then prepare to access the bytes at the end
                        'of the file
                        iBytesDownloaded = fiFileInfo.Length
                    End If

                Else
                    'if the local file size is not smaller than the remote file
                    'size, then there is a problem with the local file 
                    'and so the local file should be repaired by replacing
                    'it with an intact version from the server...

                    'display a message that the local version of the file is corrupted
                    'and that this problem is being repaired...
                    If bSilentOperation = False Then sDummy = Functions.ShowAlert("A corrupt version of the file has been found on your computer, which will now be replaced." & vbNewLine & "If this conditions persists contact your local administrator for support.", "Error Being Repaired", "OK", "", "", TORVEDOR_ButtonAlignment.Center, TORVEDOR_ButtonOrder.Default)

                    'now simply delete the local file and prepare to download a new copy...
                    fiFileInfo.Delete()
                End If
            End If

#End Region
#Region " THIS CODE WILL PERFORM THE ACTUAL FILE DOWNLOAD "


            'create the new local file which will collect the chunks on the local disk... 
            'append data if not at beginning
            fsLocalFile = fiFileInfo.Open(IO.FileMode.Append, IO.FileAccess.Write)
            dStartTime = System.Environment.TickCount

            Try
                ' The offset is the local file length, so a resumed download continues from the
                ' last byte already written. Append mode creates the file if it was deleted above.
                yChunk = oServer.FileDownload.DownloadChunk(fiFileInfo.Name, fsLocalFile.Length, iBufferSize, iBytesRead, oUser)
            Catch exDownload As Exception
                sError = oException.FormatMessage(exDownload.Message)
                oException2 = exDownload
            End Try
            If sError <> "" Then Exit Try

            'do this till there are no more bytes to read.
            Do While iBytesRead > 0
                ' Only iBytesRead bytes are written, not the whole returned array.
                fsLocalFile.Write(yChunk, 0, iBytesRead)
                ' The download runs on the UI thread, so this is the only point where a Cancel
                ' click gets processed. Cancelling therefore takes effect only between chunks.
                Application.DoEvents()
                'this helps calculate remaining time of download
                dRunTime = (System.Environment.TickCount - dStartTime) / 1000

                ' The progress bar keeps its default range of 0 to 100. For example, 2,500,000 of
                ' 10,000,000 bytes gives 25. A remote size of 0, or a local file larger than the
                ' remote one, makes this line throw, which ends in the general error path.
                pbDownload.Value = CType((fsLocalFile.Length / iRemoteSize) * 100, Int32)
                If dRunTime > 0 Then lblTransfered.Text = Functions.FormatFileLen(fsLocalFile.Length) & " / " & Functions.FormatFileLen(iRemoteSize) & " @ " & Functions.FormatFileLen(CType((fsLocalFile.Length - iBytesDownloaded) / dRunTime, Int64)) & "/Sec"

                ' Seconds per byte so far, times bytes still missing. It cannot divide by zero
                ' here, because at least one chunk has been written this session.
                If dRunTime > 0 Then lblTimeRemaining.Text = Functions.FormatSeconds(CType(((dRunTime / (fsLocalFile.Length - iBytesDownloaded)) * (iRemoteSize - fsLocalFile.Length)), Int64), 3)

                'if the user has cancelled the download, but has
                'previously elected that the download operation should
                'pause rather than stop, then allow recovery later on...
                If bUserCancelled = True Then
                    ' With resume disabled there is no 'Resume Later' choice, because a partial
                    ' file would be restarted anyway.
                    If bDisableResume = True Then
                        'VERSION WITHOUT PAUSE FEATURE...
                        sAlert = "You have chosen to cancel the file download." & vbNewLine & vbNewLine
                        sAlert &= "Click 'Continue' to finish this file download now." & vbNewLine
                        sAlert &= "Click 'Cancel Download' to discard all progress." & vbNewLine

                        sResult = Functions.ShowAlert(sAlert, "Download Cancelled", "Continue", "Cancel Download", "", TORVEDOR_ButtonAlignment.Center, TORVEDOR_ButtonOrder.Default)
                    Else
                        'VERSION WITH PAUSE FEATURE...
                        sAlert = "You have chosen to cancel the file download." & vbNewLine & vbNewLine
                        sAlert &= "Click 'Continue' to finish this file download now." & vbNewLine
                        sAlert &= "Click 'Resume Later' to finish this download later." & vbNewLine
                        sAlert &= "Click 'Cancel Download' to discard all progress." & vbNewLine

                        sResult = Functions.ShowAlert(sAlert, "Download Cancelled", "Continue", "Resume Later", "Cancel Download", TORVEDOR_ButtonAlignment.Center, TORVEDOR_ButtonOrder.Default)

                    End If

                    'process the user's selection for what to do next...
                    Select Case sResult
                        ' Any result not matched below leaves bUserCancelled True, so the prompt
                        ' appears again after the next chunk.
                        Case "Continue"
                            'turn off bUserCancelled and continue
                            'to download the rest of the file now...
                            bUserCancelled = False
                        Case "Resume Later"
                            'set the flag bFormCancelled to true and leave
                            bFormCancelled = True
                            ' The partial file stays on disk. Finally flushes and closes it, and
                            ' the next run offers Resume because it is smaller than the remote
                            ' file.
                            Exit Try
                        Case "Cancel Download"
                            bFormCancelled = True

                            'flush and close the file entirely
                            fsLocalFile.Flush()
                            fsLocalFile.Close()
                            ' Cleared so Finally does not flush or close the stream a second time.
                            ' The stream must be closed before the Delete below.
                            fsLocalFile = Nothing

                            'delete the file from your system
                            fiFileInfo.Delete()

                            'leave the routine entirely...
                            Exit Try
                    End Select

                End If

                Try
                    ' The next offset is the new local length, which already includes the chunk
                    ' just written.
                    yChunk = oServer.FileDownload.DownloadChunk(fiFileInfo.Name, fsLocalFile.Length, iBufferSize, iBytesRead, oUser)
                Catch exDownload As Exception
                    sError = oException.FormatMessage(exDownload.Message)
                    oException2 = exDownload
                End Try
                ' A failed chunk leaves the partial file in place for a later resume.
                If sError <> "" Then Exit Try
            Loop

            'flush and close the file entirely
            fsLocalFile.Flush()
            fsLocalFile.Close()
            fsLocalFile = Nothing

            'here i capture the original path and name of the file,
            'then set the file object to nothing, then create a new 
            'file object based on the same path and name.
            'I do this here as a workaround for an obscure issue in
            'the .NET runtime or Windows - the system breaks when you try
            'to delete a file after the last instance of the stream used
            'to populate or access that file has been disposed...
            sResult = fiFileInfo.FullName
            fiFileInfo = Nothing
            ' A fresh FileInfo reads the final length from disk. The earlier object may hold the
            ' length it cached before the download.
            fiFileInfo = New System.IO.FileInfo(sResult)

            'since the local file must match the remote file if our download was successful
            'verify the hash value of the local copy here now that the file transfer operation is complete
            sLocalFileHash = Functions.GetFileHash(fiFileInfo.FullName)

            'compare the new local file's hash value against the remote file's hash value...
            If sLocalFileHash = sRemoteFileHash And fiFileInfo.Length = iRemoteSize Then
                'if the file hash values DO match, then assume the file downloaded
                'successfully and no further action (besides setting the result) is
                'needed...
            Else
                ' The mismatching file is left on disk. The next run either resumes it, if it is
                ' smaller, or deletes it as corrupt.
                sError = "File transfer failed.  Local file does not match server file."
                Exit Try
            End If

            'set the cancelled flag to false to signify completion of the operation...
            bFormCancelled = False

#End Region

        Catch ex As Exception
            ' Catches anything not handled by the staged checks, including an invalid FullPath and
            ' the progress conversion.
            sError = "An unexpected error occurred while downloading file." & vbNewLine
            sError &= oException.FormatMessage(ex.Message)
            oException2 = ex
        Finally
            'release the local file (if necessary)...
            If Not IsNothing(fsLocalFile) Then
                'flush anything left in the stream and close everything...
                fsLocalFile.Flush()
                fsLocalFile.Close()
                fsLocalFile = Nothing
            End If

            'release the file info object...
            fiFileInfo = Nothing

            'release the user info object...
            oUser = Nothing

            'release our connection to the server...
            If Not IsNothing(oServer) Then
                oServer.Dispose()
            End If
        End Try
        '****************************************************************

        'if an error was encountered, then display it now...
        If sError <> "" Then
            ' Silent operation hides only the error text. The flag below is still set, and the
            ' Resume and cancel prompts still appear.
            If bSilentOperation = False Then
                If IsNothing(oException2) Then
                    Functions.ShowMessage("Download Error", "Could not Download File", sError, "", True, 0)
                Else
                    Functions.ShowMessage("Download Error", "Could not Download File", sError, oException2.ToString, True, 0)
                End If
            End If

            'make sure the completed flag is set properly...
            bFormCancelled = True
        End If

        'close the dialog now so that any areas waiting on it can respond...
        Me.Close()
    End Sub

#End Region
#Region " THIS IS THE BEGINNING OF MY FORM EVENTS "


    Private Sub frmRemoteDownload_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackgroundImage = Functions.UI.GetEmbeddedImage("BackdropTexture.gif")
        ' Shows and paints the dialog before DownloadFile blocks the UI thread.
        Me.Show()
        Me.Refresh()
        Functions.UI.ValidateFormPosition(Me)
        ' The dialog closes itself when DownloadFile ends, so the caller regains control only
        ' after the outcome is known.
        DownloadFile()
    End Sub

    ''' <summary>
    ''' Takes effect only when the download loop checks the flag after the current chunk.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        'this only signals the routine that we want to abort the download.
        'leave all the cleanup to the form itself when it notices this flag
        'set to true...
        bUserCancelled = True
    End Sub

#End Region
End Class
