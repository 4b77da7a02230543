Imports DFMcore

Public Class DFMcoreTests
    <Fact>
    Public Sub ShowAlertReturnsTheCaptionOfTheButtonClicked()
        OnNextForm(Of frmShowAlert)(Sub(f) f.btn2.PerformClick())
        Assert.Equal("Start Over", TORVEDOR_Functions.ShowAlert("Resume the upload?", "Previous Upload Detected", "Resume", "Start Over", "", 1, 0))
    End Sub

    <Fact>
    Public Sub ArchiveMadeWithAPasswordOpensOnlyWithIt()
        Dim sRoot As String = UseFreshFolder()
        System.IO.Directory.CreateDirectory(sRoot & "/design/sub")
        System.IO.File.WriteAllText(sRoot & "/design/Design.xml", "<x/>")
        System.IO.File.WriteAllText(sRoot & "/design/sub/inner.txt", "inner")
        TORVEDOR_Functions.ZipDirectory(sRoot & "/locked.zip", sRoot & "/design", True, "secret", False)
        Assert.ThrowsAny(Of Exception)(Sub() TORVEDOR_Functions.UnZip(sRoot & "/locked.zip", sRoot & "/wrong", "other"))
        TORVEDOR_Functions.UnZip(sRoot & "/locked.zip", sRoot & "/right", "secret")
        Assert.Equal("inner", System.IO.File.ReadAllText(sRoot & "/right/sub/inner.txt"))
    End Sub
End Class
