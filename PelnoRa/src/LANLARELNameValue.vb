' Wraps a name and a value in one serializable object and keeps such pairs in a list looked up by
' name. Add does not check for an existing name, so several pairs may share one. The name searches
' compare upper-cased text and find only the first match. ToString gives "name : value", e.g. Name
' "Color" and Value "Red" give "Color : Red".
Option Strict On
Option Explicit On

<Serializable()> _
Public Class DORVODOR_LANLAREL_NameValue
    'Used for passing Key,Value pairs
    Private sName As String = ""
    Private sValue As String = ""
    Public Property Name() As String
        Get
            Return sName
        End Get
        Set(ByVal Value As String)
            sName = Value
        End Set
    End Property
    Public Property Value() As String
        Get
            Return sValue
        End Get
        Set(ByVal Value As String)
            ' Here Value is the setter's parameter, which hides the property of the same name.
            sValue = Value
        End Set
    End Property

    Public Overrides Function ToString() As String
        Return sName & " : " & sValue
    End Function

End Class
<Serializable()> _
Public Class DORVODOR_LANLAREL_NameValueCollection
    Inherits System.Collections.ReadOnlyCollectionBase

    Public Sub Add(ByVal sName As String, ByVal sValue As String)
        Dim oRow As New DORVODOR_LANLAREL_NameValue
        oRow.Name = sName
        oRow.Value = sValue
        MyBase.InnerList.Add(oRow)
    End Sub

    ''' <summary>
    ''' As the default property, coll("color") returns True or False for whether that name exists;
    ''' Item returns the pair itself.
    ''' </summary>
    Default Public ReadOnly Property Contains(ByVal sName As String) As Boolean
        Get
            Dim oRow As DORVODOR_LANLAREL_NameValue
            Dim sTempName As String

            For Each oRow In MyBase.InnerList
                sTempName = oRow.Name
                If sTempName.ToUpper = sName.ToUpper Then Return True
            Next
            Return False
        End Get
    End Property

    Public Sub Remove(ByVal oRow As DORVODOR_LANLAREL_NameValue)
        MyBase.InnerList.Remove(oRow)
    End Sub
    Public Sub Remove(ByVal iIndex As Integer)
        MyBase.InnerList.RemoveAt(iIndex)
    End Sub

    Public ReadOnly Property Row(ByVal iIndex As Integer) As DORVODOR_LANLAREL_NameValue
        Get
            ' Subtracts one, so Row(1) is the first pair, while Remove by index counts from 0.
            Return CType(MyBase.InnerList.Item(iIndex - 1), DORVODOR_LANLAREL_NameValue)
        End Get
    End Property
    Public ReadOnly Property Item(ByVal sName As String) As DORVODOR_LANLAREL_NameValue
        Get
            Dim oRow As DORVODOR_LANLAREL_NameValue
            Dim sTempName As String

            For Each oRow In MyBase.InnerList
                sTempName = oRow.Name
                If sTempName.ToUpper = sName.ToUpper Then Return CType(oRow, DORVODOR_LANLAREL_NameValue)
            Next

            ' A miss yields a new pair with empty name and value, which is not stored in the list.
            Return New DORVODOR_LANLAREL_NameValue
        End Get
    End Property

    Public Sub ClearAll()
        MyBase.InnerList.Clear()
    End Sub
End Class
