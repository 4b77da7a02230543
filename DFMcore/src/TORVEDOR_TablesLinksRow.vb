''' <summary>
''' Holds one link's seven string values and, once attached to a TORVEDOR_TablesLinks through
''' ParentCollection, pushes each change back into that collection's table. Every setter other than
''' ID and RelationShip stores its value and then calls UpdateParentCollection, which hands the
''' whole object to UpdateRow. ID and RelationShip form the lookup key, so their setters refuse a
''' change once the value is set and the row is attached.
''' </summary>
Public Class TORVEDOR_TablesLinksRow
#Region "Variables"
    Private oParentCollection As TORVEDOR_TablesLinks = Nothing
    Private DFMex As New TORVEDOR_Exception
    Private sID As String = ""
    Private sObjectId As String = ""
    Private sObjectType As String = ""
    Private sLinkType As String = ""
    Private sLoadingObjectID As String = ""
    Private sRelationShip As String = ""
    Private sExtendedInformation As String = ""
    ''' <summary>
    ''' Scratch buffer reused by ToString to build its text.
    ''' </summary>
    Private sReturn As String = ""
#End Region

#Region "Properties"
    Friend Property ParentCollection As TORVEDOR_TablesLinks
        Get
            ParentCollection = oParentCollection
        End Get
        Set(ByVal value As TORVEDOR_TablesLinks)
            oParentCollection = value
        End Set
    End Property
    ''' <summary>
    ''' Accepts a value while the ID is still empty or the row is detached, which lets
    ''' GetClassFromDataRow fill it before attaching. After that a change is passed to
    ''' DFMex.ThrowEx, because the stored row is located by ID and RelationShip.
    ''' </summary>
    Public Property ID As String
        Get
            ID = sID
        End Get
        Set(ByVal Value As String)
            If sID = "" OrElse oParentCollection Is Nothing Then
                sID = Value
            Else
                DFMex.ThrowEx(New Exception("TORVEDOR_075, Can not update the primary key of a collection item."))
            End If
        End Set
    End Property
    Public Property ObjectId As String
        Get
            ObjectId = sObjectId
        End Get
        Set(ByVal Value As String)
            sObjectId = Value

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
    Public Property LinkType As String
        Get
            LinkType = sLinkType
        End Get
        Set(ByVal Value As String)
            sLinkType = Value

            Call UpdateParentCollection()
        End Set
    End Property
    Public Property LoadingObjectID As String
        Get
            LoadingObjectID = sLoadingObjectID
        End Get
        Set(ByVal Value As String)
            sLoadingObjectID = Value

            Call UpdateParentCollection()
        End Set
    End Property
    Public Property RelationShip As String
        Get
            RelationShip = sRelationShip
        End Get
        Set(ByVal Value As String)
            ' Same guard as ID, since RelationShip is the other half of the key.
            If sRelationShip = "" OrElse oParentCollection Is Nothing Then
                sRelationShip = Value
            Else
                DFMex.ThrowEx(New Exception("TORVEDOR_075, Can not update the primary key of a collection item."))
            End If
        End Set
    End Property
    Public Property ExtendedInformation As String
        Get
            ExtendedInformation = sExtendedInformation
        End Get
        Set(ByVal Value As String)
            sExtendedInformation = Value

            Call UpdateParentCollection()
        End Set
    End Property
#End Region

#Region "Overrides"
    ''' <summary>
    ''' Example: RelationShip "Child", ObjectType "Table" and ExtendedInformation "Orders||rest"
    ''' give "Child Table Link (Orders)". Without "||" the bracketed part is left off, and when
    ''' RelationShip and ObjectType are both blank the result is empty.
    ''' </summary>
    Public Overrides Function ToString() As String
        If Trim(RelationShip & ObjectType) = "" Then
            Return ""
        Else
            sReturn = RelationShip & " " & ObjectType & " Link"
            'Check if we have an extended information
            If ExtendedInformation.Contains("||") Then
                sReturn = sReturn & " (" & ExtendedInformation.Substring(0, ExtendedInformation.IndexOf("||")) & ")"
            End If
            Return sReturn
        End If
    End Function
#End Region

#Region "Private Functions"
    ''' <summary>
    ''' A detached row (ParentCollection Nothing) only keeps the value locally.
    ''' </summary>
    Private Sub UpdateParentCollection()
        If Not oParentCollection Is Nothing Then
            oParentCollection.UpdateRow(Me)
        End If
    End Sub
#End Region

End Class
