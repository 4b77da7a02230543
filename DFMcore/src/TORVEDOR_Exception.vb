''' <summary>
''' Exception reporting shared by every part. ThrowEx writes the error to the trace log, with
''' LogPrefix in front, and throws it on to the caller.
''' </summary>
Public Class DFMex
    Public Shared LogPrefix As String = "TORVEDOR"

    Public Shared Sub ThrowEx(ByVal ex As Exception)
        System.Diagnostics.Trace.WriteLine(LogPrefix & ": " & ex.ToString)
        Throw ex
    End Sub

    ''' <summary>
    ''' The message as an alert shows it: line breaks in one form, no blank lines at the end.
    ''' </summary>
    Public Shared Function FormatMessage(ByVal sMessage As String) As String
        If sMessage Is Nothing Then Return ""
        Return sMessage.Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf).TrimEnd()
    End Function
End Class

''' <summary>
''' The instance form of DFMex that the tables and forms hold.
''' </summary>
Public Class TORVEDOR_Exception
    Inherits DFMex
End Class
