' Stand-in for Microsoft.VisualBasic.Compatibility.dll, not Microsoft's library: it holds only
' VB6.Support.ImageToIPicture, which TORVEDOR_Functions_VB5 calls. There is no OLE picture here,
' so the image is handed back as it is.
Namespace Global.Microsoft.VisualBasic.Compatibility.VB6

    Public Module Support

        Public Function ImageToIPicture(ByVal oImage As Image) As Object
            Return oImage
        End Function

    End Module

End Namespace
