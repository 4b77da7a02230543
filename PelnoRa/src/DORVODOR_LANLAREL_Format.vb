' Describes a format as a set of string fields and an Orderable flag, with three child lists, and
' provides a typed collection of formats. A format's text form is its DisplayName, so anything
' that shows the object through ToString shows that name. The collection follows the same pattern
' as the other lists: entries come in only through Add and are read by one-based position or by
' case-insensitive ID. A miss returns a new empty format rather than Nothing.
Option Strict On
Option Explicit On

Imports System
Imports System.Collections

'''<summary>
'''   Has the following properties:
'''   Attributes
'''   Components
'''   xRefComponents
'''</summary>
''' 
<Serializable()> Public Class DORVODOR_LANLAREL_Format

    ''' <summary>
    ''' Each format builds its own three lists when constructed, so they are not Nothing on a new
    ''' object; as public fields, though, callers can replace them, and they are serialized with the
    ''' format.
    ''' </summary>
    Public Attributes As New DORVODOR_LANLAREL_AttributeList
    Public Components As New DORVODOR_LANLAREL_ComponentList
    Public xRefComponents As New DORVODOR_LANLAREL_xRefComponentList

    ''' <summary>
    ''' All strings start as "" and Orderable starts as False, so a new format has no ID and is not
    ''' orderable until callers set them.
    ''' </summary>
    Dim sCategoryID As String = ""
    Dim sDescription As String = ""
    Dim sDisplayName As String = ""
    Dim sFormatTypeID As String = ""
    Dim sFormatTypeName As String = ""
    Dim sID As String = ""
    Dim bOrderable As Boolean = False
    Dim sSKU As String = ""
    Dim sStatus As String = ""
    Dim sStatusDisplayName As String = ""

    Public Property CategoryID As String
        Get
            Return sCategoryID
        End Get
        Set(ByVal Value As String)
            sCategoryID = Value
        End Set
    End Property

    Public Property Description As String
        Get
            Return sDescription
        End Get
        Set(ByVal Value As String)
            sDescription = Value
        End Set
    End Property

    Public Property DisplayName As String
        Get
            Return sDisplayName
        End Get
        Set(ByVal Value As String)
            sDisplayName = Value
        End Set
    End Property

    Public Property FormatTypeID As String
        Get
            Return sFormatTypeID
        End Get
        Set(ByVal Value As String)
            sFormatTypeID = Value
        End Set
    End Property

    Public Property FormatTypeName As String
        Get
            Return sFormatTypeName
        End Get
        Set(ByVal Value As String)
            sFormatTypeName = Value
        End Set
    End Property

    Public Property ID As String
        Get
            Return sID
        End Get
        Set(ByVal Value As String)
            sID = Value
        End Set
    End Property

    Public Property Orderable As Boolean
        Get
            Return bOrderable
        End Get
        Set(ByVal Value As Boolean)
            bOrderable = Value
        End Set
    End Property

    Public Property SKU As String
        Get
            Return sSKU
        End Get
        Set(ByVal Value As String)
            sSKU = Value
        End Set
    End Property

    Public Property Status As String
        Get
            Return sStatus
        End Get
        Set(ByVal Value As String)
            sStatus = Value
        End Set
    End Property

    Public Property StatusDisplayName As String
        Get
            Return sStatusDisplayName
        End Get
        Set(ByVal Value As String)
            sStatusDisplayName = Value
        End Set
    End Property

    ''' <summary>
    ''' DisplayName is "" until set, so an unnamed format shows as blank text.
    ''' </summary>
    Public Overrides Function ToString() As String
        '''<summary>
        '''   Default display value for the object
        '''</summary>

        Return DisplayName

    End Function

End Class

'''<summary>
'''   Read only Collection of DORVODOR_LANLAREL_Format objects
'''</summary>
''' 
<Serializable()> Public Class DORVODOR_LANLAREL_FormatList

    Inherits System.Collections.ReadOnlyCollectionBase

    ''' <summary>
    ''' Add is the only way in, so every entry is a DORVODOR_LANLAREL_Format. Duplicates are accepted.
    ''' </summary>
    Public Sub Add(ByVal oRow As DORVODOR_LANLAREL_Format)

        InnerList.Add(oRow)

    End Sub

    Public Sub Remove(ByVal oRow As DORVODOR_LANLAREL_Format)

        InnerList.Remove(oRow)

    End Sub
    ''' <summary>
    ''' Counts from 0 as RemoveAt does, unlike Row, which counts from 1.
    ''' </summary>
    Public Sub Remove(ByVal iIndex As Int32)

        InnerList.RemoveAt(iIndex)

    End Sub

    ''' <summary>
    ''' One-based: list(1) reads InnerList slot 0, and list(0) throws ArgumentOutOfRangeException.
    ''' </summary>
    Default Public ReadOnly Property Row(ByVal iIndex As Int32) As DORVODOR_LANLAREL_Format
        Get
            Return CType(InnerList.Item(iIndex - 1), DORVODOR_LANLAREL_Format)
        End Get
    End Property

    ''' <summary>
    ''' Matches on ID ignoring case under the current culture, and the first match wins. A miss
    ''' returns a new format whose ID is "", not Nothing, and that format is not added to the list.
    ''' </summary>
    Public ReadOnly Property Item(ByVal sID As String) As DORVODOR_LANLAREL_Format
        Get
            Dim oRow As DORVODOR_LANLAREL_Format
            For Each oRow In InnerList
                If oRow.ID.ToUpper = sID.ToUpper Then
                    Return oRow
                End If
            Next

            Return New DORVODOR_LANLAREL_Format
        End Get
    End Property

    Public Sub ClearAll()

        InnerList.Clear()

    End Sub

End Class
