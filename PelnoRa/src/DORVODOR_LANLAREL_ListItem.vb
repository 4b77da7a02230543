''' <summary>
''' One entry of a lookup list: the text shown (DisplayValue, also returned by ToString), the value
''' to save, extra data and a flag marking the default choice.
''' </summary>
<Serializable()> _
Public Class DORVODOR_LANLAREL_ListItem
    Private sData As String = ""
    Private bDefaultItem As Boolean = False
    Private sDisplayValue As String = ""
    ''' <summary>
    ''' Unlike the other fields, this one has no initializer, so SaveValue returns Nothing until it
    ''' is set.
    ''' </summary>
    Private sSaveValue As String

    Public Property Data() As String
        Get
            Return sData
        End Get
        Set(ByVal Value As String)
            sData = Value
        End Set
    End Property
    Public Property DefaultItem() As Boolean
        Get
            Return bDefaultItem
        End Get
        Set(ByVal Value As Boolean)
            bDefaultItem = Value
        End Set
    End Property
    Public Property DisplayValue() As String
        Get
            Return sDisplayValue
        End Get
        Set(ByVal Value As String)
            sDisplayValue = Value
        End Set
    End Property
    Public Property SaveValue() As String
        Get
            Return sSaveValue
        End Get
        Set(ByVal Value As String)
            sSaveValue = Value
        End Set
    End Property

    Public Overrides Function ToString() As String
        Return sDisplayValue
    End Function

End Class
