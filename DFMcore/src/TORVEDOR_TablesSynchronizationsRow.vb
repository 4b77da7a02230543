''' <summary>
''' Holds one synchronization entry's seven string values and, when attached to a
''' TORVEDOR_TablesSynchronizations, writes every change back to that collection's table. Each
''' setter except ObjectID stores its value and calls UpdateParentCollection, which passes the whole
''' object to UpdateRow. ObjectID is the lookup key, so it can be set only while empty or while the
''' row is detached.
''' </summary>
Public Class TORVEDOR_TablesSynchronizationsRow
#Region "Variables"
    Private oParentCollection As TORVEDOR_TablesSynchronizations = Nothing
    Private DFMex As New TORVEDOR_Exception
    Private sObjectID As String = ""
    Private sObjectDisplayName As String = ""
    Private sObjectType As String = ""
    Private sSyncType As String = ""
    Private sProjectID As String = ""
    Private sProjectDisplayName As String = ""
    Private sLANLAREL_ID As String = ""
#End Region

#Region "Properties"
    Friend Property ParentCollection As TORVEDOR_TablesSynchronizations
        Get
            ParentCollection = oParentCollection
        End Get
        Set(ByVal value As TORVEDOR_TablesSynchronizations)
            oParentCollection = value
        End Set
    End Property
    Public Property ObjectID As String
        Get
            ObjectID = sObjectID
        End Get
        Set(ByVal Value As String)
            ' The detached case lets GetClassFromDataRow fill ObjectID before attaching. Once the
            ' row is attached and ObjectID holds a value, a change is passed to DFMex.ThrowEx,
            ' since UpdateRow locates the stored row by ObjectID.
            If sObjectID = "" OrElse oParentCollection Is Nothing Then
                sObjectID = Value
            Else
                DFMex.ThrowEx(New Exception("TORVEDOR_075, Can not update the primary key of a collection item."))
            End If
        End Set
    End Property
    Public Property ObjectDisplayName As String
        Get
            ObjectDisplayName = sObjectDisplayName
        End Get
        Set(ByVal Value As String)
            sObjectDisplayName = Value

            Call UpdateParentCollection()
        End Set
    End Property
    Public Property ObjectType As String
        Get
            ObjectType = sObjectType
        End Get
        Set(ByVal Value As String)
            sObjectType = Value

            Call UpdateParentCollection()
        End Set
    End Property
    Public Property SyncType As String
        Get
            SyncType = sSyncType
        End Get
        Set(ByVal Value As String)
            sSyncType = Value

            Call UpdateParentCollection()
        End Set
    End Property
    Public Property ProjectID As String
        Get
            ProjectID = sProjectID
        End Get
        Set(ByVal Value As String)
            sProjectID = Value

            Call UpdateParentCollection()
        End Set
    End Property
    Public Property ProjectDisplayName As String
        Get
            ProjectDisplayName = sProjectDisplayName
        End Get
        Set(ByVal Value As String)
            sProjectDisplayName = Value

            Call UpdateParentCollection()
        End Set
    End Property
    Public Property LANLAREL_ID As String
        Get
            LANLAREL_ID = sLANLAREL_ID
        End Get
        Set(ByVal Value As String)
            sLANLAREL_ID = Value

            Call UpdateParentCollection()
        End Set
    End Property
#End Region

#Region "Overrides"
    ''' <summary>
    ''' Example: SyncType "Full" returns "Full  Synchronization Type", with two spaces; a blank or
    ''' whitespace-only SyncType returns an empty string.
    ''' </summary>
    Public Overrides Function ToString() As String
        If Trim(SyncType) = "" Then
            Return ""
        Else
            Return SyncType & "  Synchronization Type"
        End If
    End Function
#End Region

#Region "Private Functions"
    ''' <summary>
    ''' Without a ParentCollection the new value stays only in this object.
    ''' </summary>
    Private Sub UpdateParentCollection()
        If Not oParentCollection Is Nothing Then
            oParentCollection.UpdateRow(Me)
        End If
    End Sub
#End Region

End Class
