Imports ICSharpCode.SharpZipLib.Zip

''' <summary>
''' Helpers shared by every part: dialogs, text and file formatting, encryption, design paths and
''' archives. The members are Shared, so QuateNo calls them unqualified through its project Import.
''' </summary>
Public Class TORVEDOR_Functions
    Public Shared ReadOnly Database As New TORVEDOR_Functions_DB
    Public Shared ReadOnly UI As New TORVEDOR_Functions_UI

	Public Shared Function ShowAlert(ByVal sPrompt As String, ByVal sTitle As String, Optional ByVal sButton1 As String = "OK", Optional ByVal sButton2 As String = "", Optional ByVal sButton3 As String = "", Optional ByVal iDefaultButton As Integer = 1, Optional ByVal iFormPixelWidth As Integer = 0) As String
		Dim frmSM As frmShowAlert
		frmSM = New frmShowAlert
		With frmSM
			.txtPrompt.Text = sPrompt
			.Text = sTitle
			.btn1.Text = sButton1
			.btn2.Text = sButton2
			.btn3.Text = sButton3
			.DefaultButton = iDefaultButton
			If iFormPixelWidth > 0 Then
				.FormWidth = iFormPixelWidth
			End If
			.ShowDialog()
			' Read ReturnValue before Dispose, while the form still holds it.
			ShowAlert = .ReturnValue
		End With
		'tidy
		If Not IsNothing(frmSM) Then frmSM.Dispose()
	End Function

	Public Shared Sub ShowMessage(ByVal sTitle As String, ByVal sHeader As String, ByVal sPrompt As String, Optional ByVal sDetails As String = "", Optional ByVal bModal As Boolean = True, Optional ByVal iFormPixelWidth As Integer = 0)
		Dim frmSM As frmShowMessage
		frmSM = New frmShowMessage
		frmSM.Text = sTitle
		frmSM.lblTitle.Text = sHeader
		frmSM.Message = sPrompt
		frmSM.Details = sDetails
		If iFormPixelWidth > 0 Then
			frmSM.FormWidth = iFormPixelWidth
		End If

		' Show returns at once and the modeless form stays open, so it is not disposed here.
		If bModal Then
			frmSM.ShowDialog()
		Else
			frmSM.Show()
		End If
	End Sub

	''' <summary>
	''' Writes each byte in decimal, separated by spaces. For example, {10, 255} gives "10 255", and
	''' a SHA1 hash gives 20 numbers.
	''' </summary>
	Private Shared Function ByteHashToString(ByVal bytHash() As Byte) As String
		Dim bytByte As Byte
		Dim objBuilder As System.Text.StringBuilder
		Try
			objBuilder = New System.Text.StringBuilder(bytHash.Length)
			For	Each bytByte In bytHash
				objBuilder.Append(bytByte.ToString & " ")
			Next

			Return objBuilder.ToString().Trim

		Finally
			'tidy
			objBuilder = Nothing
		End Try
	End Function

    ''' <summary>
    ''' Errors propagate to the caller, and Finally still closes the stream.
    ''' </summary>
    Public Shared Function GetFileHash(ByVal vstrFileInfo As String) As String
        Dim box As System.Security.Cryptography.SHA1Managed
        Dim fs As System.IO.Stream = Nothing
        box = Nothing

        Try
            box = New System.Security.Cryptography.SHA1Managed
            ' FileShare.Read lets other readers keep the file open while it is hashed.
            fs = System.IO.File.Open(vstrFileInfo, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
            Return ByteHashToString(box.ComputeHash(fs))
        Finally
            If Not fs Is Nothing Then
                fs.Close()
            End If
            fs = Nothing

            If Not box Is Nothing Then
                box.Clear()
            End If
            box = Nothing
        End Try
    End Function

    Public Shared Function GetDirectory(Optional ByVal sDescription As String = "Select a Directory", Optional ByVal sDefaultSelectedPath As String = "", Optional ByVal bShowNewFolderButton As Boolean = True) As String
        Dim strReturn As String
        Dim dlgSelect As System.Windows.Forms.FolderBrowserDialog

        dlgSelect = New System.Windows.Forms.FolderBrowserDialog
        dlgSelect.RootFolder = System.Environment.SpecialFolder.Desktop
        Try
            ' If the default path is rejected, the dialog opens with no preselection.
            dlgSelect.SelectedPath = sDefaultSelectedPath
        Catch ex As Exception
            dlgSelect.SelectedPath = ""
        End Try

        dlgSelect.Description = sDescription
        dlgSelect.ShowNewFolderButton = bShowNewFolderButton

        strReturn = ""
        ' Returns "" when the user cancels.
        If dlgSelect.ShowDialog = Windows.Forms.DialogResult.OK Then
            strReturn = dlgSelect.SelectedPath
        End If
        Return strReturn
    End Function

    ''' <summary>
    ''' Asks for one line of text. Returns "" when cancelled. bSelectDefault selects the default
    ''' text, so typing replaces it; bMask hides what is typed (passwords).
    ''' </summary>
    Public Shared Function ShowInputBox(ByVal sPrompt As String, ByVal sTitle As String, Optional ByVal sDefault As String = "", Optional ByVal bSelectDefault As Boolean = False, Optional ByVal bMask As Boolean = False) As String
        Dim frmIB As New frmShowInputBox
        frmIB.Text = sTitle
        frmIB.lblPrompt.Text = sPrompt
        frmIB.txtInput.Text = sDefault
        If bMask Then frmIB.txtInput.PasswordChar = "*"c
        If bSelectDefault Then frmIB.txtInput.SelectAll()
        ShowInputBox = ""
        If frmIB.ShowDialog() = DialogResult.OK Then ShowInputBox = frmIB.txtInput.Text
        frmIB.Dispose()
    End Function

    ''' <summary>
    ''' AES with a key and IV taken from the hash of sKey, so the same text and key always give the
    ''' same Base64 text (CheckIn and CheckOut both derive an archive password this way).
    ''' </summary>
    Private Shared Function GetCipher(ByVal sKey As String) As System.Security.Cryptography.SymmetricAlgorithm
        Dim oAes As System.Security.Cryptography.SymmetricAlgorithm = System.Security.Cryptography.Aes.Create()
        Dim yKey() As Byte = System.Text.Encoding.UTF8.GetBytes(sKey)
        oAes.Key = New System.Security.Cryptography.SHA256Managed().ComputeHash(yKey)
        oAes.IV = New System.Security.Cryptography.MD5CryptoServiceProvider().ComputeHash(yKey)
        Return oAes
    End Function

    Public Shared Function EncryptText(ByVal sText As String, ByVal sKey As String) As String
        Dim yText() As Byte = System.Text.Encoding.UTF8.GetBytes(sText)
        Using oAes As System.Security.Cryptography.SymmetricAlgorithm = GetCipher(sKey)
            Return Convert.ToBase64String(oAes.CreateEncryptor().TransformFinalBlock(yText, 0, yText.Length))
        End Using
    End Function

    Public Shared Function DecryptText(ByVal sText As String, ByVal sKey As String) As String
        Dim yText() As Byte = Convert.FromBase64String(sText)
        Using oAes As System.Security.Cryptography.SymmetricAlgorithm = GetCipher(sKey)
            Return System.Text.Encoding.UTF8.GetString(oAes.CreateDecryptor().TransformFinalBlock(yText, 0, yText.Length))
        End Using
    End Function

    ''' <summary>
    ''' 512 gives "512 bytes", 1536 gives "1.5 KB", 5242880 gives "5.0 MB".
    ''' </summary>
    Public Shared Function FormatFileLen(ByVal lLength As Long) As String
        Dim sUnits() As String = {"bytes", "KB", "MB", "GB", "TB"}
        Dim dLength As Double = lLength
        Dim i As Integer = 0
        While dLength >= 1024 AndAlso i < sUnits.Length - 1
            dLength /= 1024
            i += 1
        End While
        If i = 0 Then Return lLength & " bytes"
        Return dLength.ToString("0.0") & " " & sUnits(i)
    End Function

    ''' <summary>
    ''' Shows at most iParts units from the largest one present: FormatSeconds(3725, 2) gives
    ''' "1 hr 2 min", and 45 gives "45 sec".
    ''' </summary>
    Public Shared Function FormatSeconds(ByVal lSeconds As Long, ByVal iParts As Integer) As String
        Dim lValues() As Long = {lSeconds \ 86400, (lSeconds \ 3600) Mod 24, (lSeconds \ 60) Mod 60, lSeconds Mod 60}
        Dim sUnits() As String = {"day", "hr", "min", "sec"}
        Dim sResult As String = ""
        For i As Integer = 0 To 3
            If iParts > 0 AndAlso (sResult <> "" OrElse lValues(i) > 0 OrElse i = 3) Then
                sResult &= " " & lValues(i) & " " & sUnits(i)
                iParts -= 1
            End If
        Next
        Return sResult.Trim
    End Function

    ''' <summary>
    ''' The design's folder under the design space: "\" and the design ID.
    ''' </summary>
    Public Shared Function RelativeDesignPath(ByVal sDesignID As String) As String
        Return "\" & sDesignID
    End Function

    ''' <summary>
    ''' A version as a number that orders like the version: each part takes five digits, so "2.1"
    ''' &lt; "2.4" &lt; "2.10" &lt; "3.0". An empty version gives 0.
    ''' </summary>
    Public Shared Function VersionNumberForCompare(ByVal sVersion As String) As Decimal
        Dim sParts() As String = (sVersion & "").Split("."c)
        Dim dResult As Decimal = 0
        For i As Integer = 0 To 3
            dResult *= 100000D
            If i < sParts.Length AndAlso IsNumeric(sParts(i)) Then dResult += CDec(sParts(i))
        Next
        Return dResult
    End Function

    ''' <summary>
    ''' Zips the files of sFolder (and of its subfolders when bRecurse) into sZipFile, locked with
    ''' sPassword when one is given.
    ''' </summary>
    Public Shared Sub ZipDirectory(ByVal sZipFile As String, ByVal sFolder As String, ByVal bRecurse As Boolean, ByVal sPassword As String, ByVal bCreateEmptyDirectories As Boolean)
        Dim oZip As New FastZip
        If sPassword <> "" Then oZip.Password = sPassword
        oZip.CreateEmptyDirectories = bCreateEmptyDirectories
        oZip.CreateZip(sZipFile, sFolder, bRecurse, "")
    End Sub

    Public Shared Sub UnZip(ByVal sZipFile As String, ByVal sFolder As String, ByVal sPassword As String)
        Dim oZip As New FastZip
        If sPassword <> "" Then oZip.Password = sPassword
        oZip.ExtractZip(sZipFile, sFolder, "")
    End Sub
End Class

''' <summary>
''' Values that callers hand to ShowAlert as its default button and width.
''' </summary>
Public Enum TORVEDOR_ButtonAlignment
    Center = 1
End Enum

Public Enum TORVEDOR_ButtonOrder
    [Default] = 0
End Enum
