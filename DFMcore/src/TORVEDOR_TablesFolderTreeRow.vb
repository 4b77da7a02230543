''' <summary>
''' Holds one folder-tree record plus an optional link to the TORVEDOR_TablesFolderTree it was read
''' from. The record covers a child folder's ID, name, status, and release and expire dates as text,
''' an integer display order, and its parent folder and product. When linked, a non-empty
''' ChildFolderID can no longer be changed. Every other setter immediately calls the parent's
''' UpdateRow, which replaces the table row with one rebuilt from this object. An unlinked object,
''' such as one built for Add or returned for a missing folder, only stores values.
''' </summary>
Public Class TORVEDOR_TablesFolderTreeRow
    Private oParentCollection As TORVEDOR_TablesFolderTree = Nothing
    Private DFMex As New TORVEDOR_Exception

    Private sChildFolderID As String = ""
    Private sChildFolderDisplayName As String = ""
    Private sChildFolderStatus As String = ""
    Private sChildFolderReleaseDate As String = ""
    Private sChildFolderExpireDate As String = ""
    ''' <summary>
    ''' Integer here while the table column is Decimal; values cross between the two in
    ''' GetDataRowFromClass and GetClassFromDataRow of TORVEDOR_TablesFolderTree.
    ''' </summary>
    Private iDisplayOrder As Integer = 0
    Private sParentFolderID As String = ""
    Private sProductID As String = ""

    Friend Property ParentCollection() As TORVEDOR_TablesFolderTree
        Get
            Return Me.oParentCollection
        End Get
        Set(ByVal value As TORVEDOR_TablesFolderTree)
            Me.oParentCollection = value
        End Set
    End Property

    Public Property ChildFolderID() As String
        Get
            Return Me.sChildFolderID
        End Get
        Set(ByVal value As String)
            ' The key can be set while it is empty or while the row is detached. Once the row is
            ' attached, UpdateRow finds the table row by this key, so a change is refused with
            ' TORVEDOR_075.
            If Me.sChildFolderID = "" OrElse Me.oParentCollection Is Nothing Then
                Me.sChildFolderID = value
            Else
                Me.DFMex.ThrowEx(New System.Exception("TORVEDOR_075, Can not update the primary key of a collection item."))
            End If
        End Set
    End Property

    Public Property ChildFolderDisplayName() As String
        Get
            Return Me.sChildFolderDisplayName
        End Get
        Set(ByVal value As String)
            ' Each linked setter call rebuilds the whole table row, so setting several fields in
            ' turn costs one remove and one insert per field.
            Me.sChildFolderDisplayName = value
            Me.UpdateParentCollection()
        End Set
    End Property

    Public Property ChildFolderStatus() As String
        Get
            Return Me.sChildFolderStatus
        End Get
        Set(ByVal value As String)
            Me.sChildFolderStatus = value
            Me.UpdateParentCollection()
        End Set
    End Property

    Public Property ChildFolderReleaseDate() As String
        Get
            Return Me.sChildFolderReleaseDate
        End Get
        Set(ByVal value As String)
            Me.sChildFolderReleaseDate = value
            Me.UpdateParentCollection()
        End Set
    End Property

    Public Property ChildFolderExpireDate() As String
        Get
            Return Me.sChildFolderExpireDate
        End Get
        Set(ByVal value As String)
            Me.sChildFolderExpireDate = value
            Me.UpdateParentCollection()
        End Set
    End Property


    ''' <summary>
    ''' Written to the Decimal DisplayOrder column, which GetChildFolders and GetProductFolderTree
    ''' sort on.
    ''' </summary>
    Public Property DisplayOrder() As Integer
        Get
            Return Me.iDisplayOrder
        End Get
        Set(ByVal value As Integer)
            Me.iDisplayOrder = value
            Me.UpdateParentCollection()
        End Set
    End Property

    Public Property ParentFolderID() As String
        Get
            Return Me.sParentFolderID
        End Get
        Set(ByVal value As String)
            ' On a linked object this moves the folder under another parent as far as
            ' GetChildFolders sees it; this setter does not check that the new parent has a row.
            Me.sParentFolderID = value
            Me.UpdateParentCollection()
        End Set
    End Property

    Public Property ProductID() As String
        Get
            Return Me.sProductID
        End Get
        Set(ByVal value As String)
            Me.sProductID = value
            Me.UpdateParentCollection()
        End Set
    End Property

    ''' <summary>
    ''' String conversion of this object yields the folder's display name rather than the type name.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Me.sChildFolderDisplayName
    End Function

    ''' <summary>
    ''' UpdateRow finds the table row by ChildFolderID, so an object with an empty or unknown ID
    ''' updates nothing.
    ''' </summary>
    Private Sub UpdateParentCollection()
        If Not Me.oParentCollection Is Nothing Then
            Me.oParentCollection.UpdateRow(Me)
        End If
    End Sub
End Class
