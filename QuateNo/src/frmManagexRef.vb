''' <summary>
''' Shows a list of external references in a grid where the user can change each one's Location
''' through a drop-down laid over the cell, and can point a missing reference at a new file. On
''' Load, PopulateFrmManagexRef builds the DataTable columns and grid style, then adds one row per
''' xRefList item in list order. OK copies each row's path and project fields back to the item at
''' the same position and hides the form; Cancel only hides it. ParentClass and xRefList must be set
''' before the form loads, and callers read FormCancelled afterwards; it stays True unless OK was
''' clicked.
''' </summary>
Friend Class frmManagexRef
    Inherits System.Windows.Forms.Form


    Private oParent As TORVEDOR_AutoCAD
    ''' <summary>
    ''' Starts True, so closing the form any way other than OK reads as cancelled.
    ''' </summary>
    Private bFormCancelled As Boolean = True
    Private oxRefList As TORVEDOR_TablesXrefs
    Private Functions As New DFMcore.TORVEDOR_Functions
    Private Constants As DFMcore.TORVEDOR_Constants

    ''' <summary>
    ''' The name "Control" must match dgTableStyle.MappingName, or the custom column styles are not
    ''' applied to this table.
    ''' </summary>
    Private DBTable As New DataTable("Control")
    Private colxRef As New DataGridTextBoxColumn
    Private colType As New DataGridTextBoxColumn
    Private colLocation As New DataGridTextBoxColumn
    Private colProjectName As New DataGridTextBoxColumn
    Private colProjectGUID As New DataGridTextBoxColumn
    Private colxRefPath As New DataGridTextBoxColumn
    Private colDWGPath As New DataGridTextBoxColumn
    Private colxRefID As New DataGridTextBoxColumn
    Private dgTableStyle As New DataGridTableStyle

    ''' <summary>
    ''' One combo is reused for every row; SetComboLocation moves it into the Location cell's edit
    ''' box whenever that cell is entered.
    ''' </summary>
    Private WithEvents cboLocation As New ComboBox

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Public Property ParentClass() As TORVEDOR_AutoCAD
        Get
            Return oParent
        End Get
        Set(ByVal Value As TORVEDOR_AutoCAD)
            oParent = Value
        End Set
    End Property
    Public ReadOnly Property FormCancelled() As Boolean
        Get
            Return bFormCancelled
        End Get
    End Property
    Public Property xRefList() As TORVEDOR_TablesXrefs
        Get
            Return oxRefList
        End Get
        Set(ByVal Value As TORVEDOR_TablesXrefs)
            oxRefList = Value
        End Set
    End Property
    
    ''' <summary>
    ''' Meant to run once per form; SetGridStyle adds the columns on each call, and adding a column
    ''' name that already exists throws.
    ''' </summary>
    Private Sub PopulateFrmManagexRef()
        Dim Index As Integer
        Dim xRefData As DataRow

        'Set Datagrid style
        SetGridStyle()

        SetCombo()

        ' xRefList is indexed from 1, so grid row i holds item i+1; SaveFrmManagexRef depends on
        ' this order.
        For Index = 1 To xRefList.Count
            xRefData = DBTable.NewRow
            xRefData("Type") = xRefList(Index).Type
            xRefData("ProjectName") = xRefList(Index).xRefProjectName
            xRefData("ProjectGUID") = xRefList(Index).xRefProjectGUID
            xRefData("xRefPath") = xRefList(Index).xRef_Path
            xRefData("DWGPath") = xRefList(Index).DWGpath
            xRefData("xRefID") = xRefList(Index).xRef_ID
            ' Every row starts with the LongName of the combo's "Local" entry, so FindStringExact
            ' can match it when the cell is entered.
            xRefData("Location") = "Local to Document"
            ' Paths under the design space, or with the ":TORVEDORDesign:\" prefix, are shown as
            ' "Managed\" plus the item's ToString. Any other path is shown in full.
            If xRefList(Index).xRef_Path.StartsWith(ParentClass.FileOps.DesignSpacePath) _
            Or xRefList(Index).xRef_Path.StartsWith(":TORVEDORDesign:\") = True Then
                ' A path starting with DesignSpacePath is shown as "Managed\" followed by the
                ' item's ToString, not the path itself.
                xRefData("xRef") = "Managed\" & xRefList(Index).ToString
            Else
                xRefData("xRef") = xRefList(Index).xRef_Path
            End If
            DBTable.Rows.Add(xRefData)
        Next
    End Sub

    ''' <summary>
    ''' Only path, project name and project GUID are written back, and a row is skipped when its
    ''' xRefID differs from the item at the same position.
    ''' </summary>
    Private Sub SaveFrmManagexRef()
        Dim Index As Integer

        For Index = 0 To DBTable.Rows.Count - 1
            If DBTable.Rows(Index)("xRefID") = xRefList(Index + 1).xRef_ID Then
                xRefList(Index + 1).xRef_Path = DBTable.Rows(Index)("xRefPath")
                xRefList(Index + 1).xRefProjectName = DBTable.Rows(Index)("ProjectName")
                xRefList(Index + 1).xRefProjectGUID = DBTable.Rows(Index)("ProjectGUID")
            End If
        Next
    End Sub

    Private Sub SetGridStyle()
        ' Declares eight elements, 0 through 7, one for each column.
        Dim ColName(7) As String

        ColName(0) = "xRef"
        ColName(1) = "Type"
        ColName(2) = "Location"
        ColName(3) = "ProjectName"
        ColName(4) = "ProjectGUID"
        ColName(5) = "xRefPath"
        ColName(6) = "DWGPath"
        ColName(7) = "XrefID"

        DBTable.Columns.Add(ColName(0), System.Type.GetType("System.String"))
        DBTable.Columns.Add(ColName(1), System.Type.GetType("System.String"))
        DBTable.Columns.Add(ColName(2), System.Type.GetType("System.String"))
        DBTable.Columns.Add(ColName(3), System.Type.GetType("System.String"))
        DBTable.Columns.Add(ColName(4), System.Type.GetType("System.String"))
        DBTable.Columns.Add(ColName(5), System.Type.GetType("System.String"))
        DBTable.Columns.Add(ColName(6), System.Type.GetType("System.String"))
        DBTable.Columns.Add(ColName(7), System.Type.GetType("System.String"))

        DBTable.TableName = "Control"
        ' Blocking add and delete (and disabling sorting below) keeps rows in the same count and
        ' order as xRefList, which the save step relies on.
        DBTable.DefaultView.AllowDelete = False
        DBTable.DefaultView.AllowEdit = True
        DBTable.DefaultView.AllowNew = False
        dgXref.DataSource = DBTable

        dgTableStyle.MappingName = "Control"
        dgTableStyle.RowHeadersVisible = True
        dgTableStyle.AllowSorting = False
        ' Rows are made 4 pixels taller than the combo so it fits inside a cell.
        dgTableStyle.PreferredRowHeight = cboLocation.Height + 4

        'xRef col
        colxRef.MappingName = ColName(0)
        colxRef.HeaderText = ColName(0)
        colxRef.ReadOnly = True
        colxRef.Width = 200
        dgTableStyle.GridColumnStyles.Add(colxRef)

        'Type col

        colType.MappingName = ColName(1)
        colType.HeaderText = ColName(1)
        colType.ReadOnly = True
        colType.Width = 45
        dgTableStyle.GridColumnStyles.Add(colType)

        'Location col
        colLocation.MappingName = ColName(2)
        colLocation.HeaderText = ColName(2)
        colLocation.Width = 280

        ' Entering the Location edit box shows the combo; the edit box moving to another cell
        ' closes its drop-down.
        AddHandler colLocation.TextBox.Enter, AddressOf SetComboLocation
        AddHandler colLocation.TextBox.LocationChanged, AddressOf SetComboLocationExit
        dgTableStyle.GridColumnStyles.Add(colLocation)


        'ProjectName col
        colProjectName.MappingName = ColName(3)
        colProjectName.HeaderText = ColName(3)
        colProjectName.ReadOnly = True
        dgTableStyle.GridColumnStyles.Add(colProjectName)

        'Project GUID
        colProjectGUID.MappingName = ColName(4)
        colProjectGUID.HeaderText = ColName(4)
        colProjectGUID.ReadOnly = True
        ' A width of 0 hides the column but keeps its index (4), so handlers can still read and
        ' write it by position.
        colProjectGUID.Width = 0
        dgTableStyle.GridColumnStyles.Add(colProjectGUID)

        'xRefPath
        colxRefPath.MappingName = ColName(5)
        colxRefPath.HeaderText = ColName(5)
        colxRefPath.ReadOnly = True
        colxRefPath.Width = 0
        dgTableStyle.GridColumnStyles.Add(colxRefPath)

        'DWGPath
        colDWGPath.MappingName = ColName(6)
        colDWGPath.HeaderText = ColName(6)
        colDWGPath.ReadOnly = True
        colDWGPath.Width = 0
        dgTableStyle.GridColumnStyles.Add(colDWGPath)

        'xRefID
        colxRefID.MappingName = ColName(7)
        colxRefID.HeaderText = ColName(7)
        colxRefID.ReadOnly = True
        colxRefID.Width = 0
        dgTableStyle.GridColumnStyles.Add(colxRefID)

        dgXref.CaptionVisible = False
        dgXref.TableStyles.Clear()
        dgXref.TableStyles.Add(dgTableStyle)

    End Sub
    ''' <summary>
    ''' The combo shows LongName, while ShortName is the key that cboLocation_Select switches on.
    ''' </summary>
    Private Sub SetCombo()
        Dim lValues As New ArrayList
        lValues.Add(New ListValues("Local to Document", "Local"))

        cboLocation.DataSource = lValues
        cboLocation.DisplayMember = "LongName"
        cboLocation.ValueMember = "ShortName"
        cboLocation.DropDownStyle = ComboBoxStyle.DropDownList

    End Sub
    ''' <summary>
    ''' FindStringExact returns -1 when the cell text matches no entry, which leaves the combo with
    ''' no selection.
    ''' </summary>
    Private Sub SetComboLocation(ByVal Sender As Object, ByVal e As System.EventArgs)
        cboLocation.Width = colLocation.Width - 4
        colLocation.TextBox.Controls.Add(cboLocation)
        cboLocation.SelectedIndex = cboLocation.FindStringExact(dgXref.Item(dgXref.CurrentRowIndex, 2))
        cboLocation.DroppedDown = True
        cboLocation.BringToFront()
    End Sub
    Private Sub SetComboLocationExit(ByVal Sender As Object, ByVal e As System.EventArgs)
        cboLocation.DroppedDown() = False
    End Sub
    Private Sub frmManagexRef_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The grid must be built and filled before ValidateFormPosition runs on the finished form.
        Me.BackgroundImage = Functions.UI.GetEmbeddedImage("BackdropTexture.gif")
        '1. Populate form (initialize all the lists in object etc
        PopulateFrmManagexRef()
        '2. ValidateFormPosition
        Functions.UI.ValidateFormPosition(Me)
    End Sub
    ''' <summary>
    ''' Values are saved before the flag is cleared, so FormCancelled reads False only after
    ''' xRefList has been updated.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        '2. Save new values
        SaveFrmManagexRef()
        '3. Set cancelled to false
        bFormCancelled = False
        '4. Hide Form
        Me.Hide()
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        'Don't need to do anything but set form to cancelled and hide

        '1. bCancel = True
        bFormCancelled = True
        '2. Hide Form
        Me.Hide()

    End Sub
    ''' <summary>
    ''' SelectionChangeCommitted fires on a user's choice, not when SetComboLocation sets
    ''' SelectedIndex, so opening the cell does not overwrite the project columns. Column 3 is
    ''' ProjectName and column 4 is ProjectGUID.
    ''' </summary>
    Private Sub cboLocation_Select(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboLocation.SelectionChangeCommitted
        'We need to do some stuff - lookup project info and save to the datagrid
        Dim bFollow As Boolean

        If IsNothing(cboLocation.SelectedItem) = False Then
            dgXref.Item(dgXref.CurrentCell) = cboLocation.Text
            Select Case CType(cboLocation.SelectedItem, ListValues).ShortName
                Case "Local"
                    dgXref.Item(dgXref.CurrentRowIndex, 3) = ""
                    dgXref.Item(dgXref.CurrentRowIndex, 4) = "Local"
                Case "Existing"
                    ParentClass.PassedObjects.ProjectList.ClearAll()
                    ' The shared project list is cleared first, so after a confirmed selection,
                    ' Row(1) is the project the user just picked.
                    bFollow = ParentClass.SelectProjects("", "Select Project", "Select Project for xRefs", "Select", False, False)
                    If bFollow = True Then
                        dgXref.Item(dgXref.CurrentRowIndex, 3) = ParentClass.PassedObjects.ProjectList.Row(1).DisplayName
                        dgXref.Item(dgXref.CurrentRowIndex, 4) = ParentClass.PassedObjects.ProjectList.Row(1).ID
                    End If
                Case "New"
                    dgXref.Item(dgXref.CurrentRowIndex, 3) = ""
                    dgXref.Item(dgXref.CurrentRowIndex, 4) = "New"
            End Select

        End If
    End Sub
    Private Sub frmManagexRef_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DoubleClick

    End Sub
    Private Sub dgXref_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgXref.MouseUp
        ' A first column reading "** Not Found **" marks a missing file; the saved DWG path from
        ' column 6 is shown so the user can find it. AndAlso stops a row index of -1 from being
        ' read.
        If dgXref.CurrentRowIndex >= 0 AndAlso dgXref.Item(dgXref.CurrentRowIndex, 0) = "** Not Found **" Then
            grpSavedPath.Visible = True
            txtSavedPath.Text = dgXref.Item(dgXref.CurrentRowIndex, 6)
        Else
            grpSavedPath.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Opens a file picker in the saved path's folder when that folder exists, with the filter
    ''' limited to the saved file name; for example, a saved path ending in "part.dwg" gives the
    ''' filter "part.dwg|part.dwg".
    ''' </summary>
    Private Sub btnSavedPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSavedPath.Click
        Dim oOpenFile As New OpenFileDialog
        Dim strPath As String
        Dim strFile As String


        With oOpenFile
            .Title = "Find Missing File"
            .CheckFileExists = True
            .RestoreDirectory = False
            .Multiselect = False
            .DereferenceLinks = True
            .ShowReadOnly = False
            strPath = System.IO.Path.GetDirectoryName(txtSavedPath.Text)
            If System.IO.Directory.Exists(strPath) = True Then
                .InitialDirectory = strPath
            End If
            strFile = System.IO.Path.GetFileName(txtSavedPath.Text)
            .FileName = strFile
            .Filter = strFile & "|" & strFile
            .FilterIndex = 1
        End With

        If oOpenFile.ShowDialog = DialogResult.OK Then
            strFile = oOpenFile.FileName
            If dgXref.Item(dgXref.CurrentRowIndex, 0) = "** Not Found **" Then
                If System.IO.File.Exists(strFile) Then
                    ' The chosen file goes into xRefPath (column 5), which SaveFrmManagexRef
                    ' copies back to the item. Column 0 is then redisplayed like
                    ' PopulateFrmManagexRef does, but using only the file name and checking only
                    ' DesignSpacePath.
                    dgXref.Item(dgXref.CurrentRowIndex, 5) = strFile
                    If strFile.StartsWith(ParentClass.FileOps.DesignSpacePath) = True Then
                        dgXref.Item(dgXref.CurrentRowIndex, 0) = "Managed\" & System.IO.Path.GetFileName(strFile)
                    Else
                        dgXref.Item(dgXref.CurrentRowIndex, 0) = strFile
                    End If
                    grpSavedPath.Visible = False
                End If
            End If
        End If
    End Sub
End Class

''' <summary>
''' Holds a display text and key pair; the combo binds to it through the LongName and ShortName
''' properties.
''' </summary>
Public Class ListValues

    Private _ShortName As String
    Private _LongName As String

    Public Sub New(ByVal strLongName As String, ByVal strShortName As String)
        _ShortName = strShortName
        _LongName = strLongName
    End Sub

    Public ReadOnly Property ShortName() As String
        Get
            Return _ShortName
        End Get
    End Property
    Public ReadOnly Property LongName() As String
        Get
            Return _LongName
        End Get
    End Property

    ''' <summary>
    ''' For example, ("Local to Document", "Local") gives "Local - Local to Document".
    ''' </summary>
    Public Overrides Function ToString() As String
        Return ShortName & " - " & LongName
    End Function

End Class
