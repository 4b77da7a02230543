''' <summary>
''' Attribute mappings keyed by LANLAREL_Attribute, so each LANLAREL attribute maps at most once. A second Add
''' with the same key throws.
''' </summary>
Public Class TORVEDOR_TablesAttributeMap
    ''' <summary>
    ''' The VB Collection compares keys case-insensitively, so "Title" and "TITLE" count as the same
    ''' LANLAREL attribute.
    ''' </summary>
    Private cRows As New Collection
    Private oRoot As TORVEDOR_AutoCAD
    Public Sub New()

    End Sub
    Friend Property Root() As TORVEDOR_AutoCAD
        Get
            Return oRoot
        End Get
        Set(ByVal Value As TORVEDOR_AutoCAD)
            oRoot = Value
        End Set
    End Property

    ''' <summary>
    ''' Root must be set beforehand, through TORVEDOR_Tables.Parent, or Root.Tables throws.
    ''' </summary>
    Public Sub Add(ByVal oRow As TORVEDOR_TablesAttributeMapRow)
        'Insert Design_ID_Root into the row.  Overwrite if it has been provided.
        oRow.Design_ID_Root = oRoot.Tables.Design.Design_ID
        ' The key is fixed here. Renaming LANLAREL_Attribute afterwards leaves the row filed under
        ' the old name.
        cRows.Add(oRow, oRow.LANLAREL_Attribute)
    End Sub

    ''' <summary>
    ''' Throws if no row has this attribute.
    ''' </summary>
    Public Sub Remove(ByVal sLanlarelAttribute As String)
        cRows.Remove(sLanlarelAttribute)
    End Sub

    Public ReadOnly Property Count() As Integer
        Get
            Return cRows.Count()
        End Get
    End Property

    ''' <summary>
    ''' Indexes are 1-based. Being the Default property, it lets callers write AttributeMap(i).
    ''' </summary>
    Default Public ReadOnly Property Row(ByVal iIndex As Integer) As TORVEDOR_TablesAttributeMapRow
        Get
            Return cRows.Item(iIndex)
        End Get
    End Property

    Public ReadOnly Property Item(ByVal sLanlarelAttribute As String) As TORVEDOR_TablesAttributeMapRow
        Get
            Return cRows.Item(sLanlarelAttribute)
        End Get
    End Property

    ''' <summary>
    ''' Count is read once and item 1 is removed that many times, since every removal moves the
    ''' remaining rows down by one.
    ''' </summary>
    Public Sub ClearAll()
        Dim iCount As Integer
        Dim iItemLoop As Integer

        iCount = cRows.Count()

        For iItemLoop = 1 To iCount
            cRows.Remove(1)
        Next

    End Sub
    ''' <summary>
    ''' For Each follows the order in which rows were added.
    ''' </summary>
    Public Function GetEnumerator() As System.Collections.IEnumerator
        Return cRows.GetEnumerator
    End Function

End Class

''' <summary>
''' One mapping between a LANLAREL attribute, a TORVEDOR attribute and an AutoCAD attribute in a named block.
''' Design_ID is Nothing until the row is added.
''' </summary>
Public Class TORVEDOR_TablesAttributeMapRow
    Private sDesignID_Root As String
    Private sDesignID As String = ""
    Private sLanlarelAttribute As String = ""
    Private sTorvedorAttribute As String = ""
    Private sAcadAttribute As String = ""
    Private sAcadBlockName As String = ""

    Friend Property Design_ID_Root() As String
        Get
            Return sDesignID_Root
        End Get
        Set(ByVal Value As String)
            sDesignID_Root = Value
        End Set
    End Property

    Public ReadOnly Property Design_ID() As String
        Get
            Return Design_ID_Root
        End Get
    End Property
    Public Property LANLAREL_Attribute() As String
        Get
            Return sLanlarelAttribute
        End Get
        Set(ByVal Value As String)
            sLanlarelAttribute = Value
        End Set
    End Property
    Public Property TORVEDOR_Attribute() As String
        Get
            Return sTorvedorAttribute
        End Get
        Set(ByVal Value As String)
            sTorvedorAttribute = Value
        End Set
    End Property
    Public Property Acad_Attribute() As String
        Get
            Return sAcadAttribute
        End Get
        Set(ByVal Value As String)
            sAcadAttribute = Value
        End Set
    End Property

    Public Property Acad_Block_Name() As String
        Get
            Return sAcadBlockName
        End Get
        Set(ByVal Value As String)
            sAcadBlockName = Value
        End Set
    End Property

End Class
