''' <summary>
''' Holds one folder-membership record as four strings plus an optional link to the
''' TORVEDOR_TablesFolderContents it was read from. While linked, a non-empty FolderID or ItemID
''' cannot be changed, and any change to DisplayOrder or ProductID is pushed at once into the linked
''' table through UpdateParentCollection. Unlinked objects, such as new ones built for Add, only
''' store values.
''' </summary>
Public Class TORVEDOR_TablesFolderContentsRow
    Private oParentCollection As TORVEDOR_TablesFolderContents = Nothing
    Private DFMex As New TORVEDOR_Exception

    Private sFolderID As String = ""
    Private sItemID As String = ""
    Private sDisplayOrder As String = ""
    Private sProductID As String = ""

    Friend Property ParentCollection() As TORVEDOR_TablesFolderContents
        Get
            Return Me.oParentCollection
        End Get
        Set(ByVal value As TORVEDOR_TablesFolderContents)
            Me.oParentCollection = value
        End Set
    End Property

    Public Property FolderID() As String
        Get
            Return Me.sFolderID
        End Get
        Set(ByVal value As String)
            ' The key can be set while it is empty or while the row is detached. Once the row is
            ' attached, UpdateRow finds the table row by this key, so a changed value is refused
            ' with TORVEDOR_075.
            If Me.sFolderID = "" OrElse Me.oParentCollection Is Nothing Then
                Me.sFolderID = value
            Else
                Me.DFMex.ThrowEx(New System.Exception("TORVEDOR_075, Can not update the primary key of a collection item."))
            End If
        End Set
    End Property

    Public Property ItemID() As String
        Get
            Return Me.sItemID
        End Get
        Set(ByVal value As String)
            ' Same write rule as FolderID, since UpdateRow also matches on ItemID.
            If Me.sItemID = "" OrElse Me.oParentCollection Is Nothing Then
                Me.sItemID = value
            Else
                Me.DFMex.ThrowEx(New System.Exception("TORVEDOR_075, Can not update the primary key of a collection item."))
            End If
        End Set
    End Property

    Public Property DisplayOrder() As String
        Get
            Return Me.sDisplayOrder
        End Get
        Set(ByVal value As String)
            Try
                ' Numeric text is rewritten as zero-padded fixed-width text so that string sorting
                ' in the table follows numeric order; for example "3" becomes "00000003" followed
                ' by eight fractional digits. Text that CDbl cannot read is stored unchanged.
                Me.sDisplayOrder = CDbl(value).ToString("00000000.00000000")
            Catch ex As Exception
                Me.sDisplayOrder = value
            End Try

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
    ''' UpdateRow matches on FolderID and ItemID, so a linked object whose pair is no longer in the
    ''' table updates nothing.
    ''' </summary>
    Private Sub UpdateParentCollection()
        If Not Me.oParentCollection Is Nothing Then
            Me.oParentCollection.UpdateRow(Me)
        End If
    End Sub

End Class
