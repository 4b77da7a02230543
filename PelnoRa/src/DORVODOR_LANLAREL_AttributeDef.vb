''' <summary>
''' Describes an attribute definition rather than a filled-in attribute: it carries the same name,
''' type, length, multi-value and required settings as the attribute classes, plus ObjectID and
''' Scope, but no Value. Each property is a plain get/set over a private field that starts at an
''' empty string, zero or False. Being Serializable, its private fields travel with .NET
''' serialization, so field changes alter the stored form. ToString returns only DisplayName, so
''' list and combo controls that show the object display just that name.
''' </summary>
<Serializable()> _
Public Class DORVODOR_LANLAREL_AttributeDef
#Region "Declarations"
    Private sClass As String = ""
    Private sDescription As String = ""
    Private sDisplayName As String = ""
    Private sID As String = ""
    Private sListID As String = ""
    ''' <summary>
    ''' Starts at 0 and is only carried along; nothing here enforces it.
    ''' </summary>
    Private iMaxLength As Integer = 0
    Private bMultiValue As Boolean = False
    Private bRequired As Boolean = False
    Private sType As String = ""
    ''' <summary>
    ''' Free text like the other strings; no setter checks format or emptiness.
    ''' </summary>
    Private sObjectID As String = ""
    Private sScope As String = ""
    Private sTypeDisplayName As String = ""
#End Region

#Region "Properties"
    ''' <summary>
    ''' Bracketed because Class is a Visual Basic keyword; other code refers to it as Class.
    ''' </summary>
    Public Property [Class]() As String
        Get
            Return sClass
        End Get
        Set(ByVal Value As String)
            sClass = Value
        End Set
    End Property

    Public Property Description() As String
        Get
            Return sDescription
        End Get
        Set(ByVal Value As String)
            sDescription = Value
        End Set
    End Property

    Public Property DisplayName() As String
        Get
            Return sDisplayName
        End Get
        Set(ByVal Value As String)
            sDisplayName = Value
        End Set
    End Property

    Public Property ID() As String
        Get
            Return sID
        End Get
        Set(ByVal Value As String)
            sID = Value
        End Set
    End Property

    Public Property ListID() As String
        Get
            Return sListID
        End Get
        Set(ByVal Value As String)
            sListID = Value
        End Set
    End Property

    Public Property MaxLength() As Integer
        Get
            Return iMaxLength
        End Get
        Set(ByVal Value As Integer)
            iMaxLength = Value
        End Set
    End Property

    Public Property MultiValue() As Boolean
        Get
            Return bMultiValue
        End Get
        Set(ByVal Value As Boolean)
            bMultiValue = Value
        End Set
    End Property

    Public Property Required() As Boolean
        Get
            Return bRequired
        End Get
        Set(ByVal Value As Boolean)
            bRequired = Value
        End Set
    End Property

    Public Property Type() As String
        Get
            Return sType
        End Get
        Set(ByVal Value As String)
            sType = Value
        End Set
    End Property

    Public Property ObjectID() As String
        Get
            Return sObjectID
        End Get
        Set(ByVal Value As String)
            sObjectID = Value
        End Set
    End Property

    Public Property Scope() As String
        Get
            Return sScope
        End Get
        Set(ByVal Value As String)
            ' Any string is accepted, including Nothing, which then replaces the empty default.
            sScope = Value
        End Set
    End Property

    Public Property TypeDisplayName() As String
        Get
            Return sTypeDisplayName
        End Get
        Set(ByVal Value As String)
            sTypeDisplayName = Value
        End Set
    End Property
#End Region

#Region "Methods"
    Public Overrides Function ToString() As String
        ' Unlike the attribute classes there is no " : value" suffix; an unset definition
        ' therefore returns an empty string.
        Return Me.DisplayName
    End Function
#End Region

End Class
