''' <summary>
''' The document server's client (work in progress: the members are being written).
''' </summary>
Public Class TORVEDOR_Remote
    Private oSettings As TORVEDOR_CoreSettings
    Private sKey As String

    Friend Sub New(ByVal oCoreSettings As TORVEDOR_CoreSettings, ByVal sCoreKey As String)
        oSettings = oCoreSettings
        sKey = sCoreKey
    End Sub

    Public Function FileUpload(ByVal sFile As String, ByVal sCaption As String, ByVal sName As String, ByVal b1 As Boolean, ByVal b2 As Boolean, ByVal b3 As Boolean) As Boolean
        Throw New NotImplementedException()
    End Function

    Public Function CheckOut(ByVal oStart As Object, ByVal b As Boolean, ByRef oFolderTree As PelnoRa.DORVODOR_LANLAREL_FolderTree) As TORVEDOR_CheckOutResult
        Throw New NotImplementedException()
    End Function
End Class
