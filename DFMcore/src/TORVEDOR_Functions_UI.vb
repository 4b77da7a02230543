Imports System.Collections.Generic
Imports System.IO
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Columns
Imports DevExpress.XtraTreeList.Nodes

''' <summary>
''' What the dialogs share on screen, reached as Functions.UI: the tree lists and image combo boxes
''' they set up, the colours and images of their rows and entries, drag selection, the DWG preview,
''' the embedded images and the check that a form is on screen.
''' </summary>
Public Class TORVEDOR_Functions_UI

#Region " Images and colours "

    ''' <summary>
    ''' The tree images, in this order. The forms set 0 (root file) and 1 (sheet) themselves.
    ''' </summary>
    Private Const IMAGE_FILE As Integer = 0
    Private Const IMAGE_SHEET As Integer = 1
    Private Const IMAGE_FOLDER As Integer = 2
    Private Const IMAGE_FOLDER_OPEN As Integer = 3
    Private Const IMAGE_XREF As Integer = 4
    Private Const IMAGE_OTHER As Integer = 5
    Private Const IMAGE_THUMBNAIL As Integer = 6

    ''' <summary>
    ''' The statuses of portals, projects, folders and documents ("Out" is a design checked out
    ''' here), with their colours; a combo entry's image is its status's place in this list, and
    ''' "" (the "All Portals" entry) is 0.
    ''' </summary>
    Private Shared ReadOnly aStatus As String() = {"", "Active", "Draft", "InActive", "Deleted", "UnderChange_Available", "UnderChange_Unavailable", "Out"}
    Private Shared ReadOnly aStatusColor As Color() = {Color.SteelBlue, Color.Green, Color.Blue, Color.Gray, Color.Red, Color.DarkOrange, Color.DarkRed, Color.DarkGreen}

    Private Shared oTreeImages As ImageList = Nothing
    Private Shared oStatusImages As ImageList = Nothing
    Private Shared ReadOnly oComboToolTip As New ToolTip
    ''' <summary>The row a drag selection started from, set on mouse down and read on mouse move.</summary>
    Private Shared oDragAnchor As TreeListNode = Nothing

    ''' <summary>
    ''' The images of tree nodes (by the IMAGE_ places above) and of status markers (one a status):
    ''' blank placeholders of 16 x 16.
    ''' </summary>
    Private Shared Function BlankImages(ByVal iCount As Integer) As ImageList
        Dim oList As New ImageList With {.ColorDepth = ColorDepth.Depth32Bit, .ImageSize = New Size(16, 16)}
        For i As Integer = 1 To iCount
            oList.Images.Add(New Bitmap(16, 16))
        Next
        Return oList
    End Function

    Private Shared Function TreeImages() As ImageList
        If oTreeImages Is Nothing Then oTreeImages = BlankImages(IMAGE_THUMBNAIL + 1)
        Return oTreeImages
    End Function

    Private Shared Function StatusImages() As ImageList
        If oStatusImages Is Nothing Then oStatusImages = BlankImages(aStatus.Length)
        Return oStatusImages
    End Function

    ''' <summary>The text colour of a status; Color.Empty (keep the usual colour) for Active and unknown ones.</summary>
    Private Shared Function StatusForeColor(ByVal sStatus As String) As Color
        Dim i As Integer = Array.IndexOf(aStatus, sStatus)
        If i <= 1 Then Return Color.Empty
        Return aStatusColor(i)
    End Function

    Private Shared Function ComboItemStatus(ByVal oValue As Object) As String
        If TypeOf oValue Is PelnoRa.DORVODOR_LANLAREL_PortalInfo Then Return DirectCast(oValue, PelnoRa.DORVODOR_LANLAREL_PortalInfo).Status
        If TypeOf oValue Is PelnoRa.DORVODOR_LANLAREL_ProductInfo Then Return DirectCast(oValue, PelnoRa.DORVODOR_LANLAREL_ProductInfo).Status
        Return ""
    End Function

    ''' <summary>Colours the cell by the status; selected rows keep the highlight colours.</summary>
    Private Shared Sub ApplyStatusColor(ByVal e As CustomDrawNodeCellEventArgs, ByVal sStatus As String)
        Dim oColor As Color = StatusForeColor(sStatus)
        If oColor.IsEmpty OrElse e.Node.TreeList Is Nothing OrElse e.Node.TreeList.Selection.Contains(e.Node) Then Return
        e.Appearance.ForeColor = oColor
    End Sub

    ''' <summary>The image of a document by its source: designs, xRefs, and the rest.</summary>
    Private Shared Sub ApplySourceImage(ByVal oNode As TreeListNode)
        Select Case CStr(oNode.GetValue("Source"))
            Case "Design"
                oNode.ImageIndex = IMAGE_FILE
            Case "xRef"
                oNode.ImageIndex = IMAGE_XREF
            Case Else
                oNode.ImageIndex = IMAGE_OTHER
        End Select
        oNode.SelectImageIndex = oNode.ImageIndex
    End Sub

#End Region

#Region " Tree lists "

    ''' <summary>
    ''' Columns: Folder_Object (the folder), Folder_ID (the key) and Folder (its name, shown).
    ''' </summary>
    Public Sub InitializeTreeList_Folder(ByVal tvwTree As TreeList, ByVal bMultiSelect As Boolean, ByVal bEditable As Boolean, ByVal bShowIndicator As Boolean)
        InitializeTreeList(tvwTree, bMultiSelect, bEditable, bShowIndicator, True, "Folder_ID",
                           {"Folder_Object", "Folder_ID", "Folder"}, {"", "", "Folders"})
    End Sub

    ''' <summary>
    ''' Columns: Item_Object (the document), Item_ID (the key), Item (name), Status, Version,
    ''' Revision, Type and Source. With riThumbnail, a last column HasImage shows a picture for
    ''' documents that carry a thumbnail. oImageList, when given, replaces the built-in images.
    ''' </summary>
    Public Sub InitializeTreeList_Item(ByVal tvwTree As TreeList, ByVal bMultiSelect As Boolean, ByVal bEditable As Boolean, ByVal bShowIndicator As Boolean,
                                       ByVal riThumbnail As RepositoryItemPictureEdit, ByVal oImageList As ImageList)
        InitializeTreeList(tvwTree, bMultiSelect, bEditable, bShowIndicator, False, "Item_ID",
                           {"Item_Object", "Item_ID", "Item", "Status", "Version", "Revision", "Type", "Source"},
                           {"", "", "Name", "Status", "Version", "Revision", "Type", "Source"})
        If Not riThumbnail Is Nothing Then
            Dim oColumn As TreeListColumn = tvwTree.Columns.Add()
            InitializeTreeListColumn_Shared(oColumn, False)
            oColumn.FieldName = "HasImage"
            oColumn.ColumnEdit = riThumbnail
            oColumn.Width = 24
            oColumn.VisibleIndex = 6
        End If
        If Not oImageList Is Nothing Then tvwTree.SelectImageList = oImageList
    End Sub

    ''' <summary>Columns: RootFile_Object (the root file), RootFile (its name) and Plot_Style.</summary>
    Public Sub InitializeTreeList_RootFiles(ByVal tvwTree As TreeList, ByVal bMultiSelect As Boolean, ByVal bEditable As Boolean, ByVal bShowIndicator As Boolean)
        InitializeTreeList(tvwTree, bMultiSelect, bEditable, bShowIndicator, False, "",
                           {"RootFile_Object", "RootFile", "Plot_Style"}, {"", "File", "Plot Style"})
    End Sub

    ''' <summary>Columns: Sheet_Object (the sheet), Sheet_Number and Sheet_Description.</summary>
    Public Sub InitializeTreeList_Sheet(ByVal tvwTree As TreeList, ByVal bMultiSelect As Boolean, ByVal bEditable As Boolean, ByVal bShowIndicator As Boolean)
        InitializeTreeList(tvwTree, bMultiSelect, bEditable, bShowIndicator, False, "",
                           {"Sheet_Object", "Sheet_Number", "Sheet_Description"}, {"", "Number", "Description"})
    End Sub

    ''' <summary>
    ''' Replaces the tree's columns with these, in the order AppendNode fills them; a column without
    ''' a caption holds a value but is not shown. Root nodes get expand buttons only with bShowRoot.
    ''' </summary>
    Private Sub InitializeTreeList(ByVal tvwTree As TreeList, ByVal bMultiSelect As Boolean, ByVal bEditable As Boolean, ByVal bShowIndicator As Boolean,
                                   ByVal bShowRoot As Boolean, ByVal sKeyFieldName As String, ByVal aFieldNames As String(), ByVal aCaptions As String())
        Dim iVisibleIndex As Integer = 0
        tvwTree.ClearNodes()
        tvwTree.Columns.Clear()
        For i As Integer = 0 To aFieldNames.Length - 1
            Dim oColumn As TreeListColumn = tvwTree.Columns.Add()
            InitializeTreeListColumn_Shared(oColumn, bEditable)
            oColumn.FieldName = aFieldNames(i)
            oColumn.Caption = aCaptions(i)
            If aCaptions(i) <> "" Then
                oColumn.VisibleIndex = iVisibleIndex
                iVisibleIndex += 1
            End If
        Next
        tvwTree.KeyFieldName = sKeyFieldName
        tvwTree.SelectImageList = TreeImages()
        tvwTree.OptionsBehavior.Editable = bEditable
        tvwTree.OptionsSelection.MultiSelect = bMultiSelect
        With tvwTree.OptionsView
            .BeginUpdate()
            .ShowIndicator = bShowIndicator
            .ShowRoot = bShowRoot
            .ShowHorzLines = False
            .ShowVertLines = False
            .EndUpdate()
        End With
    End Sub

    Public Sub InitializeTreeListColumn_Shared(ByVal oColumn As TreeListColumn, ByVal bEditable As Boolean)
        oColumn.OptionsColumn.ReadOnly = Not bEditable
    End Sub

    Public Sub FormatTreeListNodeColor_Remote_Folder(ByVal e As CustomDrawNodeCellEventArgs)
        Dim oFolder As Object = e.Node.GetValue("Folder_Object")
        If Not oFolder Is Nothing Then ApplyStatusColor(e, CStr(oFolder.Status))
    End Sub

    Public Sub FormatTreeListNodeColor_Remote_Item(ByVal e As CustomDrawNodeCellEventArgs, ByVal eFontStyle As FontStyle)
        Dim oItem As PelnoRa.DORVODOR_LANLAREL_FolderItem3 = TryCast(e.Node.GetValue("Item_Object"), PelnoRa.DORVODOR_LANLAREL_FolderItem3)
        If Not oItem Is Nothing Then ApplyStatusColor(e, oItem.Status)
        If e.Appearance.Font.Style <> eFontStyle Then e.Appearance.Font = New Font(e.Appearance.Font, eFontStyle)
    End Sub

    Public Sub FormatTreeListNodeColor_Local_Folder(ByVal e As CustomDrawNodeCellEventArgs)
        Dim oFolder As Object = e.Node.GetValue("Folder_Object")
        If Not oFolder Is Nothing Then ApplyStatusColor(e, CStr(oFolder.ChildFolderStatus))
    End Sub

    Public Sub FormatTreeListNodeColor_Local_Item(ByVal e As CustomDrawNodeCellEventArgs)
        ApplyStatusColor(e, CStr(e.Node.GetValue("Status")))
    End Sub

    ''' <summary>A closed folder, drawn open while it has the focus.</summary>
    Public Sub FormatTreeListNodeImage_Remote_Folder(ByVal oNode As TreeListNode)
        oNode.ImageIndex = IMAGE_FOLDER
        oNode.SelectImageIndex = IMAGE_FOLDER_OPEN
    End Sub

    Public Sub FormatTreeListNodeImage_Remote_Item(ByVal oNode As TreeListNode)
        ApplySourceImage(oNode)
    End Sub

    Public Sub FormatTreeListNodeImage_Local_Item(ByVal oNode As TreeListNode)
        ApplySourceImage(oNode)
    End Sub

    ''' <summary>
    ''' Shows the thumbnail picture in the HasImage column when the document carries a thumbnail.
    ''' </summary>
    Public Sub FormatTreeListNodeHasImage_Remote_Item(ByVal oNode As TreeListNode)
        Dim oItem As PelnoRa.DORVODOR_LANLAREL_FolderItem3 = TryCast(oNode.GetValue("Item_Object"), PelnoRa.DORVODOR_LANLAREL_FolderItem3)
        If oItem Is Nothing OrElse oItem.DefaultThumbnailFileID = "" Then
            oNode.SetValue("HasImage", Nothing)
        Else
            oNode.SetValue("HasImage", TreeImages().Images(IMAGE_THUMBNAIL))
        End If
    End Sub

    ''' <summary>
    ''' With the multiple-selection trees: a plain left press on a row starts a drag selection there.
    ''' </summary>
    Public Sub HandleTreeListEvent_MouseDown(ByVal e As MouseEventArgs, ByVal tvwTree As TreeList)
        oDragAnchor = Nothing
        If e.Button <> MouseButtons.Left OrElse (Control.ModifierKeys And (Keys.Control Or Keys.Shift)) <> Keys.None Then Return
        Dim oHit As TreeListHitInfo = tvwTree.CalcHitInfo(New Point(e.X, e.Y))
        If oHit.HitInfoType = HitInfoType.Cell OrElse oHit.HitInfoType = HitInfoType.SelectImage Then oDragAnchor = oHit.Node
    End Sub

    ''' <summary>
    ''' While the left button is held after HandleTreeListEvent_MouseDown, selects the rows from the
    ''' one pressed to the one under the mouse, and focuses the latter.
    ''' </summary>
    Public Sub HandleTreeListEvent_MouseMove(ByVal e As MouseEventArgs, ByVal tvwTree As TreeList)
        If e.Button <> MouseButtons.Left OrElse oDragAnchor Is Nothing OrElse oDragAnchor.TreeList IsNot tvwTree Then Return
        Dim oNode As TreeListNode = tvwTree.CalcHitInfo(New Point(e.X, e.Y)).Node
        If oNode Is Nothing Then Return
        Dim oRows As New List(Of TreeListNode)
        AddShownRows(tvwTree.Nodes, oRows)
        Dim iFrom As Integer = Math.Min(oRows.IndexOf(oDragAnchor), oRows.IndexOf(oNode))
        Dim iTo As Integer = Math.Max(oRows.IndexOf(oDragAnchor), oRows.IndexOf(oNode))
        If iFrom < 0 OrElse (tvwTree.Selection.Count = iTo - iFrom + 1 AndAlso tvwTree.FocusedNode Is oNode AndAlso
                             oRows.GetRange(iFrom, iTo - iFrom + 1).TrueForAll(Function(n) tvwTree.Selection.Contains(n))) Then Return
        tvwTree.SetFocusedNode(oNode)
        For i As Integer = iFrom To iTo
            tvwTree.Selection.Add(oRows(i))
        Next
    End Sub

    Private Shared Sub AddShownRows(ByVal oNodes As TreeListNodes, ByVal oRows As List(Of TreeListNode))
        For Each oNode As TreeListNode In oNodes
            oRows.Add(oNode)
            If oNode.Expanded Then AddShownRows(oNode.Nodes, oRows)
        Next
    End Sub

#End Region

#Region " Image combo boxes "

    Public Sub InitializeImageComboBoxEdit_Portals(ByVal cboCombo As ImageComboBoxEdit)
        cboCombo.Properties.SmallImages = StatusImages()
    End Sub

    Public Sub InitializeImageComboBoxEdit_Products(ByVal cboCombo As ImageComboBoxEdit)
        cboCombo.Properties.SmallImages = StatusImages()
    End Sub

    ''' <summary>The entry's image is the marker of its portal's or project's status.</summary>
    Public Sub FormatImageComboBoxEditImage(ByVal oItem As ImageComboBoxItem)
        oItem.ImageIndex = Math.Max(0, Array.IndexOf(aStatus, ComboItemStatus(oItem.Value)))
    End Sub

    ''' <summary>Draws an entry: its status marker and its description in its status colour.</summary>
    Public Sub HandleImageComboBoxEvent_DrawItem(ByVal e As ListBoxDrawItemEventArgs)
        Dim oItem As ImageComboBoxItem = TryCast(e.Item, ImageComboBoxItem)
        Dim bSelected As Boolean = (e.State And DrawItemState.Selected) = DrawItemState.Selected
        e.Graphics.FillRectangle(If(bSelected, SystemBrushes.Highlight, SystemBrushes.Window), e.Bounds)
        If Not oItem Is Nothing Then
            If oItem.ImageIndex >= 0 AndAlso oItem.ImageIndex < StatusImages().Images.Count Then
                StatusImages().Draw(e.Graphics, e.Bounds.X + 2, e.Bounds.Y + (e.Bounds.Height - 16) \ 2, oItem.ImageIndex)
            End If
            Dim oColor As Color = StatusForeColor(ComboItemStatus(oItem.Value))
            If bSelected Then
                oColor = SystemColors.HighlightText
            ElseIf oColor.IsEmpty Then
                oColor = SystemColors.WindowText
            End If
            TextRenderer.DrawText(e.Graphics, oItem.Description, e.Appearance.Font,
                                  New Rectangle(e.Bounds.X + 20, e.Bounds.Y, Math.Max(0, e.Bounds.Width - 20), e.Bounds.Height), oColor,
                                  TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis Or TextFormatFlags.NoPrefix)
        End If
        e.Handled = True
    End Sub

    ''' <summary>The chosen entry's whole description becomes the combo box's tooltip.</summary>
    Public Sub HandleImageComboBoxEvent_SelectedIndexChanged(ByVal cboCombo As ImageComboBoxEdit)
        Dim oItem As ImageComboBoxItem = TryCast(cboCombo.SelectedItem, ImageComboBoxItem)
        oComboToolTip.SetToolTip(cboCombo, If(oItem Is Nothing, "", oItem.Description))
    End Sub

#End Region

#Region " DWG preview "

    ''' <summary>
    ''' Paints the preview image that the DWG file carries, fitted and centred in the given area
    ''' of g; the area is left blank when the file has no preview.
    ''' </summary>
    Public Sub DWGPreview_PaintBitmap(ByVal sFullFilePath As String, ByVal g As Graphics, ByVal iWidth As Integer, ByVal iHeight As Integer, ByVal iLeft As Integer, ByVal iTop As Integer)
        g.FillRectangle(SystemBrushes.Window, iLeft, iTop, iWidth, iHeight)
        Using oPreview As Image = ReadDWGPreview(sFullFilePath)
            If oPreview Is Nothing OrElse iWidth <= 0 OrElse iHeight <= 0 Then Return
            Dim dScale As Double = Math.Min(iWidth / oPreview.Width, iHeight / oPreview.Height)
            Dim iW As Integer = CInt(oPreview.Width * dScale)
            Dim iH As Integer = CInt(oPreview.Height * dScale)
            g.DrawImage(oPreview, iLeft + (iWidth - iW) \ 2, iTop + (iHeight - iH) \ 2, iW, iH)
        End Using
    End Sub

    ''' <summary>
    ''' A DWG file (R13, "AC1012", and later) keeps at byte 13 of its header the address of its
    ''' image data: a 16-byte sentinel, the data's size (4 bytes), the number of entries (1 byte),
    ''' then per entry a code (1 byte: 2 = BMP, 6 = PNG), its start and its size (4 bytes each). A
    ''' BMP entry is a device-independent bitmap without the 14-byte file header, which is put in
    ''' front of it here. The PNG is taken where there is one. Nothing when there is no preview.
    ''' </summary>
    Private Shared Function ReadDWGPreview(ByVal sFullFilePath As String) As Image
        Dim aSentinel As Byte() = {&H1F, &H25, &H6D, &H7, &HD4, &H36, &H28, &H28, &H9D, &H57, &HCA, &H3F, &H9D, &H44, &H10, &H2B}
        If sFullFilePath = "" OrElse Not File.Exists(sFullFilePath) Then Return Nothing
        Dim aBitmap As Byte() = Nothing
        Dim aPng As Byte() = Nothing
        Using oStream As New FileStream(sFullFilePath, FileMode.Open, FileAccess.Read, FileShare.ReadWrite), oReader As New BinaryReader(oStream)
            If oStream.Length < 17 Then Return Nothing
            Dim sVersion As String = System.Text.Encoding.ASCII.GetString(oReader.ReadBytes(6))
            If Not sVersion.StartsWith("AC") OrElse String.CompareOrdinal(sVersion, "AC1012") < 0 Then Return Nothing
            oStream.Position = 13
            Dim iAddress As Integer = oReader.ReadInt32()
            If iAddress <= 0 OrElse iAddress + 21 > oStream.Length Then Return Nothing
            oStream.Position = iAddress
            If BitConverter.ToString(oReader.ReadBytes(16)) <> BitConverter.ToString(aSentinel) Then Return Nothing
            oReader.ReadInt32()
            Dim iCount As Integer = oReader.ReadByte()
            Dim aEntries As New List(Of Integer())
            For i As Integer = 1 To iCount
                aEntries.Add({oReader.ReadByte(), oReader.ReadInt32(), oReader.ReadInt32()})
            Next
            For Each aEntry As Integer() In aEntries
                If (aEntry(0) <> 2 AndAlso aEntry(0) <> 6) OrElse aEntry(1) <= 0 OrElse aEntry(2) <= 40 OrElse CLng(aEntry(1)) + aEntry(2) > oStream.Length Then Continue For
                oStream.Position = aEntry(1)
                If aEntry(0) = 2 Then aBitmap = oReader.ReadBytes(aEntry(2)) Else aPng = oReader.ReadBytes(aEntry(2))
            Next
        End Using

        Dim aImage As Byte() = aPng
        If aImage Is Nothing AndAlso Not aBitmap Is Nothing Then
            ' BITMAPFILEHEADER: "BM", file size, two reserved words, offset of the pixels (after
            ' the info header and the colour table).
            Dim iInfoSize As Integer = BitConverter.ToInt32(aBitmap, 0)
            Dim iBitCount As Integer = BitConverter.ToInt16(aBitmap, 14)
            Dim iColorsUsed As Integer = BitConverter.ToInt32(aBitmap, 32)
            Dim iColors As Integer = If(iColorsUsed <> 0, iColorsUsed, If(iBitCount <= 8, 1 << iBitCount, 0))
            Using oFile As New MemoryStream(), oWriter As New BinaryWriter(oFile)
                oWriter.Write(CByte(AscW("B"c)))
                oWriter.Write(CByte(AscW("M"c)))
                oWriter.Write(14 + aBitmap.Length)
                oWriter.Write(0)
                oWriter.Write(14 + iInfoSize + iColors * 4)
                oWriter.Write(aBitmap)
                aImage = oFile.ToArray()
            End Using
        End If
        If aImage Is Nothing Then Return Nothing
        Try
            Using oData As New MemoryStream(aImage), oImage As Image = Image.FromStream(oData)
                Return New Bitmap(oImage)
            End Using
        Catch exp As ArgumentException
            ' The entry is no image that can be read: no preview.
            Return Nothing
        End Try
    End Function

#End Region

#Region " Forms "

    ''' <summary>
    ''' The image embedded in DFMcore under the name "DFMcore." &amp; sName, or Nothing when there
    ''' is none.
    ''' </summary>
    Public Function GetEmbeddedImage(ByVal sName As String) As Image
        Using oStream As Stream = GetType(TORVEDOR_Functions_UI).Assembly.GetManifestResourceStream("DFMcore." & sName)
            If oStream Is Nothing Then Return Nothing
            Using oImage As Image = Image.FromStream(oStream)
                Return New Bitmap(oImage)
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Moves the form (and shrinks it, when it is larger) so that it lies wholly in the working
    ''' area of the screen it is most on.
    ''' </summary>
    Public Sub ValidateFormPosition(ByVal oForm As Form)
        Dim rArea As Rectangle = Screen.GetWorkingArea(oForm)
        Dim rBounds As Rectangle = oForm.Bounds
        rBounds.Width = Math.Min(rBounds.Width, rArea.Width)
        rBounds.Height = Math.Min(rBounds.Height, rArea.Height)
        rBounds.X = Math.Max(rArea.Left, Math.Min(rBounds.X, rArea.Right - rBounds.Width))
        rBounds.Y = Math.Max(rArea.Top, Math.Min(rBounds.Y, rArea.Bottom - rBounds.Height))
        If rBounds <> oForm.Bounds Then oForm.Bounds = rBounds
    End Sub

#End Region

End Class
