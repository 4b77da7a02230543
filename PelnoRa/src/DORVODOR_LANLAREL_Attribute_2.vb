''' <summary>
''' Carries the same settings and value as the attribute class that has a Class property, minus that
''' Class field. Each property stores and returns a private field with no checks, and every field
''' begins as an empty string, zero or False. The Serializable mark lets .NET serialization copy
''' these fields, so their names form part of the stored data. ToString pairs DisplayName and Value
''' for display.
''' </summary>
<Serializable()> _
Public Class DORVODOR_LANLAREL_Attribute_2
#Region "Declarations"
    Private sDescription As String = ""
    Private sDisplayName As String = ""
    Private sID As String = ""
    Private sListID As String = ""
    ''' <summary>
    ''' Held only as data; Value is never trimmed or checked against it here.
    ''' </summary>
    Private iMaxLength As Integer = 0
    Private bMultiValue As Boolean = False
    Private bRequired As Boolean = False
    Private sType As String = ""
    Private sValue As String = ""
    Private sTypeDisplayName As String = ""
#End Region

#Region "Properties"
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

    ''' <summary>
    ''' The Set parameter shadows the property name, so within Set, Value is the incoming string.
    ''' </summary>
    Public Property Value() As String
        Get
            Return sValue
        End Get
        Set(ByVal Value As String)
            sValue = Value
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
        ' For DisplayName "Size" and Value "10" this returns "Size : 10"; a Nothing DisplayName
        ' yields " : 10".
        Return Me.DisplayName & " : " & Me.Value
    End Function
#End Region

End Class
