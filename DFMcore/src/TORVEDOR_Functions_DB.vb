''' <summary>
''' Typed reads of DataRow fields. A null field or a missing column (older TORVEDOR.xml files lack
''' some) gives the type's empty value.
''' </summary>
Public Class TORVEDOR_Functions_DB
    ''' <summary>
    ''' A missing row is handled the same way as a missing column or a DBNull field, so the typed
    ''' reads below all start from one Nothing check.
    ''' </summary>
    Private Function GetField(ByVal oRow As DataRow, ByVal sColumn As String) As Object
        If oRow Is Nothing OrElse Not oRow.Table.Columns.Contains(sColumn) Then Return Nothing
        If IsDBNull(oRow.Item(sColumn)) Then Return Nothing
        Return oRow.Item(sColumn)
    End Function

    Public Function GetStringFieldFromRow(ByVal oRow As DataRow, ByVal sColumn As String) As String
        Dim oValue As Object = GetField(oRow, sColumn)
        If oValue Is Nothing Then Return ""
        Return CStr(oValue)
    End Function

    Public Function GetIntegerFieldFromRow(ByVal oRow As DataRow, ByVal sColumn As String) As Integer
        Dim oValue As Object = GetField(oRow, sColumn)
        ' Empty text returns 0 before CInt runs, so a blank field does not throw. Any other text
        ' that is not a number still makes CInt throw.
        If oValue Is Nothing OrElse CStr(oValue) = "" Then Return 0
        Return CInt(oValue)
    End Function

    Public Function GetDecimalFieldFromRow(ByVal oRow As DataRow, ByVal sColumn As String) As Decimal
        Dim oValue As Object = GetField(oRow, sColumn)
        ' As with integers, blank text gives 0 and any other non-numeric text throws from CDec.
        If oValue Is Nothing OrElse CStr(oValue) = "" Then Return 0D
        Return CDec(oValue)
    End Function

    Public Function GetDateFieldFromRow(ByVal oRow As DataRow, ByVal sColumn As String) As DateTime
        Dim oValue As Object = GetField(oRow, sColumn)
        ' DateTime.MinValue is the no-date value for blank and missing fields alike.
        If oValue Is Nothing OrElse CStr(oValue) = "" Then Return DateTime.MinValue
        Return CDate(oValue)
    End Function

    Public Function GetBooleanFieldFromRow(ByVal oRow As DataRow, ByVal sColumn As String) As Boolean
        Dim oValue As Object = GetField(oRow, sColumn)
        ' Blank text is False. CBool accepts "True" or "False" and numeric values, where any
        ' nonzero value gives True.
        If oValue Is Nothing OrElse CStr(oValue) = "" Then Return False
        Return CBool(oValue)
    End Function
End Class
