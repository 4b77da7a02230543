' Stand-in for the vendor's DevExpress.Data3.dll, not the vendor's library: the display format of
' a tree list column (TreeListColumn.Format), which dlgViewDataset sets for its date column.
Namespace Global.DevExpress.Utils

    Public Enum FormatType
        None
        DateTime
    End Enum

    Public Class FormatInfo

        Public Property FormatType As FormatType = FormatType.None
        Public Property FormatString As String = ""

        ''' <summary>
        ''' The text a cell shows for the value: with a format type set, a formattable value is
        ''' written with FormatString; otherwise its plain text.
        ''' </summary>
        Public Function GetDisplayText(ByVal oValue As Object) As String
            If oValue Is Nothing OrElse TypeOf oValue Is DBNull Then Return ""
            If FormatType <> FormatType.None AndAlso TypeOf oValue Is IFormattable Then
                Return DirectCast(oValue, IFormattable).ToString(FormatString, Nothing)
            End If
            Return oValue.ToString()
        End Function

    End Class

End Namespace
