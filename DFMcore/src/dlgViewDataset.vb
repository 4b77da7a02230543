' Shows the table named "Table" from a supplied DataSet in a read-only DevExpress TreeList, or a
' single message row when no dataset was supplied. Callers set SourceDataset, SourceDatasetType
' and RemoteObject before the form loads, because Load reads the dataset once to bind the list and
' size its columns. Double-clicking a row of an exception-type dataset asks the remote object for
' details, keyed by the row's first column, and shows every field of the first returned row in an
' alert. The Save menu writes the whole dataset as XML into a chosen directory, named after the
' window caption.
Imports DevExpress.XtraTreeList.Columns
Imports System.IO

Public Class dlgViewDataset

#Region "Variables"
  ''' <summary>
  ''' Shared by Load and Save; when Nothing, Load shows the message row and Save returns without
  ''' doing anything.
  ''' </summary>
  Private oSourceDataset As DataSet
  ''' <summary>
  ''' Left at Standard, the enum's first member, unless set, in which case double-clicking never
  ''' fetches details.
  ''' </summary>
  Private oSourceDatasetType As DatasetType
  Private oFunctions As New TORVEDOR_Functions
  ''' <summary>
  ''' When Nothing, the double-click details lookup is skipped silently.
  ''' </summary>
  Private oRemote As TORVEDOR_Remote = Nothing
#End Region

  ''' <summary>
  ''' Only LANLAREL_Exception turns on the per-row details lookup in the double-click handler.
  ''' </summary>
  Public Enum DatasetType
    Standard
    LANLAREL_Exception
  End Enum

  Public WriteOnly Property RemoteObject() As TORVEDOR_Remote
    Set(ByVal value As TORVEDOR_Remote)
      oRemote = value
    End Set
  End Property

  Public WriteOnly Property SourceDataset() As DataSet
    Set(ByVal value As DataSet)
      oSourceDataset = value
    End Set
  End Property

  Public WriteOnly Property SourceDatasetType() As DatasetType
    Set(ByVal value As DatasetType)
      oSourceDatasetType = value
    End Set
  End Property


  ''' <summary>
  ''' The list options are applied before binding, so the even/odd row colors, read-only mode and
  ''' the visible-only best fit are already in place when the columns are fitted.
  ''' </summary>
  Private Sub dlgLogView_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Try
      Me.Cursor = Cursors.WaitCursor

      'Load background image
      Me.BackgroundImage = oFunctions.UI.GetEmbeddedImage("BackdropTexture.gif")

      'Initialize the treelist
      InitializeTreeList(tvwDataset)

      DevExpress.Utils.ToolTipController.DefaultController.Appearance.BackColor = Color.WhiteSmoke
      DevExpress.Utils.ToolTipController.DefaultController.Appearance.BackColor2 = Color.Silver
      DevExpress.Utils.ToolTipController.DefaultController.Appearance.GradientMode = Drawing2D.LinearGradientMode.Vertical

      'Verify we have a source dataset
      If Not oSourceDataset Is Nothing Then
        'Assign datasource
        tvwDataset.DataSource = oSourceDataset.Tables("Table")

        tvwDataset.ExpandAll()

        'format columns
        If oSourceDataset.Tables("Table").Columns.Contains("Error_DateTime") = True Then
          tvwDataset.Columns("Error_DateTime").Format.FormatType = DevExpress.Utils.FormatType.DateTime
          tvwDataset.Columns("Error_DateTime").Format.FormatString = "G"
        End If

        ' Widths are first fitted to content, then the named columns are capped below; for
        ' example, a Message column fitted to 600 pixels is cut to 250, while one fitted to 120
        ' keeps 120.
        tvwDataset.BestFitColumns()

        If oSourceDataset.Tables("Table").Columns.Contains("Message") = True Then
          If tvwDataset.Columns("Message").Width > 250 Then tvwDataset.Columns("Message").Width = 250
        End If

        If oSourceDataset.Tables("Table").Columns.Contains("Comment") = True Then
          If tvwDataset.Columns("Comment").Width > 150 Then tvwDataset.Columns("Comment").Width = 150
        End If

        If oSourceDataset.Tables("Table").Columns.Contains("Stack") = True Then
          If tvwDataset.Columns("Stack").Width > 200 Then tvwDataset.Columns("Stack").Width = 200
        End If

        If oSourceDataset.Tables("Table").Columns.Contains("LANLAREL_ID") = True Then
          If tvwDataset.Columns("LANLAREL_ID").Width > 50 Then tvwDataset.Columns("LANLAREL_ID").Width = 50
        End If

        If oSourceDataset.Tables("Table").Columns.Contains("ID") = True Then
          If tvwDataset.Columns("Id").Width > 50 Then tvwDataset.Columns("Id").Width = 50
        End If

        If oSourceDataset.Tables("Table").Columns.Contains("Entity_Id") = True Then
          If tvwDataset.Columns("Entity_Id").Width > 75 Then tvwDataset.Columns("Entity_Id").Width = 75
        End If

        If oSourceDataset.Tables("Table").Columns.Contains("Object_Id") = True Then
          If tvwDataset.Columns("Object_Id").Width > 75 Then tvwDataset.Columns("Object_Id").Width = 75
        End If

      Else
        'Initialize the one column for the add node
        ' Add a new column at runtime.
        Dim ColOKLinkName As TreeListColumn
        ' With no dataset there are no bound columns, so one unbound column is added to hold the
        ' single explanatory node.
        ColOKLinkName = tvwDataset.Columns.Add()
        oFunctions.UI.InitializeTreeListColumn_Shared(ColOKLinkName, False)
        With ColOKLinkName
          'Tell the user that the server doesn't supported remote logs
          .Caption = "Message"
          .VisibleIndex = 0
          .OptionsColumn.AllowSort = False
        End With

        'Add the node
        tvwDataset.AppendNode(New Object() {"This Server does not support remote logs"}, -1)

        tvwDataset.BestFitColumns()

      End If

    Finally
      ' There is no Catch here, so a failure during loading still restores the cursor but then
      ' propagates to the caller.
      Me.Cursor = Cursors.Default
    End Try


  End Sub

  ''' <summary>
  ''' Each options group is changed between BeginUpdate and EndUpdate so the list applies the whole
  ''' batch at once rather than after every property.
  ''' </summary>
  Private Sub InitializeTreeList(ByRef tvwTree As DevExpress.XtraTreeList.TreeList)
    'Purpose: Initialize the passed treelist

    'Options
    With tvwTree.OptionsBehavior
      .BeginUpdate()
      .AllowExpandOnDblClick = False
      .AutoChangeParent = True
      .AutoFocusNewNode = False
      .AutoMoveRowFocus = False
      .AutoNodeHeight = False
      .AutoSelectAllInEditor = True
      .CanCloneNodesOnDrop = False
      .CloseEditorOnLostFocus = True
      .DragNodes = False
      ' Makes the list view-only, so the double-click is used for the details lookup instead of
      ' opening an editor.
      .Editable = False
      .EnterMovesNextColumn = False
      .ExpandNodeOnDrag = True
      .KeepSelectedOnClick = True
      .MoveOnEdit = True
      .PopulateServiceColumns = False
      .ResizeNodes = True
      .ShowEditorOnMouseUp = False
      .ShowToolTips = True
      .SmartMouseHover = True
      .UseTabKey = False
      .EndUpdate()
    End With

    With tvwTree.OptionsView
      .BeginUpdate()
      .AutoCalcPreviewLineCount = True
      ' Kept off so the best-fit widths and caps set in Load stay as set instead of being
      ' stretched to fill the control.
      .AutoWidth = False
      .EnableAppearanceEvenRow = True
      .EnableAppearanceOddRow = True
      .ShowButtons = True
      .ShowColumns = True
      .ShowFocusedFrame = True
      .ShowHorzLines = False
      .ShowIndentAsRowStyle = False
      .ShowIndicator = True
      .ShowPreview = False
      .ShowRoot = False
      .ShowRowFooterSummary = False
      .ShowSummaryFooter = False
      .ShowVertLines = False
      .EndUpdate()
    End With

    With tvwTree
      .BestFitVisibleOnly = True
      .Appearance.EvenRow.BackColor = Color.White
      .Appearance.OddRow.BackColor = Color.FromArgb(237, 243, 254)
      .Appearance.Preview.ForeColor = Color.DimGray
      .Appearance.Preview.BackColor = Color.FromArgb(237, 243, 254)
      .Appearance.HeaderPanel.BackColor = ColorTranslator.FromOle(14933984)
      .OptionsMenu.EnableColumnMenu = True
      .OptionsMenu.EnableFooterMenu = False
      .OptionsSelection.EnableAppearanceFocusedCell = False
      .OptionsSelection.EnableAppearanceFocusedRow = False
      .Font = New Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
      .TreeLineStyle = DevExpress.XtraTreeList.LineStyle.None
    End With

  End Sub

  ''' <summary>
  ''' Runs for every double-click, but acts only for exception datasets with a remote object and a
  ''' node under the mouse.
  ''' </summary>
  Private Sub tvwLog_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tvwDataset.DoubleClick
    'Purpose: Expand the details of the selected LANLAREL exception log nodes

    Dim oTempDataset As DataSet = Nothing

    Try
      '***** Get LANLAREL exception log details
      If oSourceDatasetType = DatasetType.LANLAREL_Exception Then
        ' Excludes the one-column message layout built in Load when no dataset was supplied.
        If tvwDataset.Columns.Count > 1 Then

          'Check if remote policy server is available
          If Not oRemote Is Nothing Then

            'Get cursor colum and row info
            Dim oHitInfo As DevExpress.XtraTreeList.TreeListHitInfo = tvwDataset.CalcHitInfo(tvwDataset.PointToClient(Control.MousePosition))

            'Verify hitinfo contains a node
            If Not oHitInfo.Node Is Nothing Then
              Dim oMessage As String = ""

              'Get log details
              oTempDataset = oRemote.GetLANLARELExceptionLogDetails(CStr(oHitInfo.Node.GetValue(0)))

              ' Builds one "Name : value" line per column of the first returned row; an empty
              ' result table makes Rows(0) throw, which ends in the generic error alert below.
              For Each oColumn As DataColumn In oTempDataset.Tables(0).Rows(0).Table.Columns
                oMessage &= oColumn.ColumnName & " : " & oFunctions.Database.GetStringFieldFromRow(oTempDataset.Tables(0).Rows(0), oColumn.ColumnName) & vbCrLf
              Next

              oFunctions.ShowAlert(oMessage, "LANLAREL Exception Details", "OK", "", "", 1, 0)
            End If

          End If

        End If
      End If


    Catch ex As Exception
      ' Any failure, remote or local, is reduced to this one message, and the exception details
      ' are not shown.
      oFunctions.ShowAlert("Error getting error details", "Error", "OK", "", "", 1, 0)


    Finally
      ' Runs on success and failure alike, so the fetched dataset is always released.
      If Not oTempDataset Is Nothing Then oTempDataset.Dispose()
      oTempDataset = Nothing
    End Try

  End Sub

  Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
    Me.Close()
  End Sub

  ''' <summary>
  ''' Saves the dataset as it was supplied, not as it is currently sorted or displayed in the list.
  ''' </summary>
  Private Sub SaveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripMenuItem.Click
    Dim oPath As String = ""

    'Verify we have a source dataset
    If oSourceDataset Is Nothing Then Exit Sub

    'Let user choose directory to save to
    oPath = oFunctions.GetDirectory("Select a Directory", "", True)

    'Verify we have a valid directory
    If Not Directory.Exists(oPath) Then Exit Sub

    'Write the dataset to an XML file in the directory
    oSourceDataset.WriteXml(Path.Combine(oPath, Text & ".xml"))
    ' The file name comes from the window caption, so a caption of "Exceptions" gives
    ' Exceptions.xml in the chosen folder; WriteXml with a path replaces any existing file of that
    ' name.
    oFunctions.ShowAlert("File Saved" & vbCrLf & Path.Combine(oPath, Text & ".xml"), "LANLAREL Exception Log", "OK", "", "", 1, 0)

  End Sub

End Class
