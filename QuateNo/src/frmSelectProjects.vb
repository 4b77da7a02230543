''' <summary>
''' Dialog that lists parent projects from the design index, filtered by whichever of the three View
''' menu items is checked. ParentClass must be set before the form loads, because loading reads its
''' FileOps and Tables. On Select, the PassedObjects buffers are cleared and the highlighted items
''' are copied into PassedObjects.ProjectList. Cancel clears the buffers, so ProjectList is left
''' empty. ProductID, if set, picks the row to preselect, and each menu change rebuilds the list.
''' </summary>
Friend Class frmSelectProjects

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region " Private Declarations "

    Private oParent As TORVEDOR_AutoCAD
    Private Functions As New DFMcore.TORVEDOR_Functions()
    Private Constants As DFMcore.TORVEDOR_Constants

    'used to determine if we select a particular product ID
    'usually on postload, even after cancel
    Private sProductID As String = ""

    ''' <summary>
    ''' The option value is a bit mask with 128 always set. Designs gives 128+1=129, Xrefs gives
    ''' 128+2=130, and All gives 128+1+2=131.
    ''' </summary>
    Private Sub LoadDesignIndex()
        Dim lOptionValue, iLoop, iProjectIndex As Integer

        ParentClass.FileOps.LoadDesignIndexXML()

        ' Try to display the "Parent" module:
        lstProjects.Items.Clear()
        ' Sorting is off while items are added, and the single switch to True after EndUpdate
        ' orders the whole list at once.
        lstProjects.Sorted = False
        lstProjects.BeginUpdate()
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        lOptionValue += 128 'Valid TORVEDOR Drawing 
        If mnuViewDesigns.Checked = True Or mnuViewAll.Checked = True Then
            lOptionValue += 1 'Valid AutoCAD Document
        End If
        If mnuViewXrefs.Checked = True Or mnuViewAll.Checked = True Then
            lOptionValue += 2 'Valid AutoCAD xRef
        End If

        'These tables are UNSORTED for performance. 
        'What this means is that you must call GetProjectList()
        'from the table which you want because it will sort and
        'remove duplicates, whereas GetList has no such overhead
        Dim oProjectList As DFMcore.TORVEDOR_List = ParentClass.Tables.DesignIndex.Documents.GetProjectList(lOptionValue, 2)

        For iLoop = 1 To oProjectList.Count
            lstProjects.Items.Add(oProjectList.Row(iLoop))
        Next iLoop
        Me.Cursor = System.Windows.Forms.Cursors.Default
        lstProjects.EndUpdate()

        lstProjects.Sorted = True

        ' Selection runs after Sorted is set to True, because the sort changes item positions and
        ' any earlier index would point at the wrong row.
        If oParent.Tables.Design.ParentInfo.Product_DisplayName <> "" Then
            lstProjects.SelectedIndex = lstProjects.FindStringExact(oParent.Tables.Design.ParentInfo.Product_DisplayName)
        End If
        ' Every document row whose Parent_Product_ID matches sets the selection, so the last match
        ' wins. A name missing from the list makes FindStringExact return -1.
        If sProductID <> "" Then
            For iLoop = 1 To oParent.Tables.DesignIndex.Documents.Count
                If oParent.Tables.DesignIndex.Documents.Row(iLoop).Parent_Product_ID = sProductID Then
                    iProjectIndex = lstProjects.FindStringExact(oParent.Tables.DesignIndex.Documents.Row(iLoop).Parent_Product_Name)
                    lstProjects.SelectedIndex = iProjectIndex
                End If
            Next
        End If
    End Sub
#End Region

#Region " Properties: "
    Public Property ParentClass() As TORVEDOR_AutoCAD
        Get
            Return oParent
        End Get
        Set(ByVal Value As TORVEDOR_AutoCAD)
            oParent = Value
        End Set
    End Property
    Public Property ProductID() As String
        Get
            Return sProductID
        End Get
        Set(ByVal Value As String)
            sProductID = Value
        End Set
    End Property
#End Region

#Region " Form Event Procedures: "
    ''' <summary>
    ''' Runs for both the Select button and a double-click on the list. Every buffer is emptied
    ''' first, so ProjectList ends up holding only the current selection, added in ascending index
    ''' order.
    ''' </summary>
    Private Sub btnSelect_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSelect.Click, lstProjects.DoubleClick
        Dim iLoop As Integer

        'Clear Paterns1s' Buffers:
        ParentClass.PassedObjects.xRefList.ClearAll("")
        ParentClass.PassedObjects.RootFileList.ClearAll()
        ParentClass.PassedObjects.SheetList.ClearAll()
        ParentClass.PassedObjects.DesignList.ClearAll()
        ParentClass.PassedObjects.ProjectList.ClearAll()

        For iLoop = 0 To lstProjects.SelectedIndices.Count - 1
            ' The cast holds because the list is filled only with rows taken from the project list
            ' in LoadDesignIndex.
            ParentClass.PassedObjects.ProjectList.Add(CType(lstProjects.Items(lstProjects.SelectedIndices(iLoop)), DFMcore.TORVEDOR_ListItem))
        Next iLoop

        ' Hiding rather than closing keeps the form instance and its state alive after the choice
        ' is made.
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Unlike Select, this handler leaves xRefList untouched, and ProjectList is left empty.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click

        'Clear Paterns1s' Buffers:
        ParentClass.PassedObjects.RootFileList.ClearAll()
        ParentClass.PassedObjects.SheetList.ClearAll()
        ParentClass.PassedObjects.DesignList.ClearAll()
        ParentClass.PassedObjects.ProjectList.ClearAll()

        Me.Hide()
    End Sub

    ''' <summary>
    ''' LoadDesignIndex runs here, so ParentClass has to be assigned before the form is first shown.
    ''' </summary>
    Private Sub frmSelectProjects_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Me.BackgroundImage = Functions.UI.GetEmbeddedImage("BackdropTexture.gif")
        LoadDesignIndex()
        Functions.UI.ValidateFormPosition(Me)
    End Sub

    Private Sub frmSelectProjects_Closed(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Closed
        GC.Collect()
    End Sub

    ''' <summary>
    ''' Clicking an already-checked item returns early and skips a reload. Otherwise the three
    ''' handlers leave exactly one of the three items checked before rebuilding the list.
    ''' </summary>
    Private Sub mnuViewDesigns_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuViewDesigns.Click
        If mnuViewDesigns.Checked = True Then Exit Sub
        mnuViewXrefs.Checked = False
        mnuViewDesigns.Checked = True
        mnuViewAll.Checked = False
        LoadDesignIndex()
    End Sub

    Private Sub mnuViewXrefs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuViewXrefs.Click
        If mnuViewXrefs.Checked = True Then Exit Sub
        mnuViewXrefs.Checked = True
        mnuViewDesigns.Checked = False
        mnuViewAll.Checked = False
        LoadDesignIndex()
    End Sub

    Private Sub mnuViewAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuViewAll.Click
        If mnuViewAll.Checked = True Then Exit Sub
        mnuViewXrefs.Checked = False
        mnuViewDesigns.Checked = False
        mnuViewAll.Checked = True
        LoadDesignIndex()
    End Sub
#End Region

End Class
