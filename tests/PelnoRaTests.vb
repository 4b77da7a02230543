Imports PelnoRa

Public Class PelnoRaTests
    <Fact>
    Public Sub ControlsPaintEveryColorModeAndTheButtonClicks()
        Dim frm As New Form
        Dim btn As New LANLARELButton
        Dim tabs As New LANLARELTabControl
        ' OwnerDrawFixed makes the tab control paint its tabs through its own drawing code, which
        ' DrawToBitmap below exercises.
        tabs.DrawMode = TabDrawMode.OwnerDrawFixed
        tabs.TabPages.Add("One")
        tabs.TabPages.Add("Two")
        frm.Controls.Add(btn)
        frm.Controls.Add(tabs)
        ' Showing the form gives the controls handles before they are painted and clicked.
        frm.Show()
        Dim iClicks As Integer = 0
        AddHandler btn.Click, Sub() iClicks += 1
        ' Each color mode is painted into a throwaway bitmap, so any mode whose drawing throws
        ' fails the test.
        For Each eMode As LANLARELButton.ColorModeEnum In [Enum].GetValues(GetType(LANLARELButton.ColorModeEnum))
            btn.ColorMode = eMode
            Using bmp As New Bitmap(btn.Width, btn.Height)
                btn.DrawToBitmap(bmp, New Rectangle(0, 0, btn.Width, btn.Height))
            End Using
        Next
        ' Only Blue and Grey change the look; the last name set keeps the one before.
        Assert.Equal(LANLARELButton.ColorModeEnum.Grey, btn.ColorMode)
        btn.PerformClick()
        Assert.Equal(1, iClicks)
        Using bmp As New Bitmap(tabs.Width, tabs.Height)
            tabs.DrawToBitmap(bmp, New Rectangle(0, 0, tabs.Width, tabs.Height))
        End Using
        frm.Close()
    End Sub

    <Fact>
    Public Sub TypedListRowIsOneBasedAndItemIgnoresCase()
        Dim oList As New DORVODOR_LANLAREL_NameIdCollection
        oList.Add("Alpha", "id-A")
        oList.Add("Beta", "id-B")
        Assert.Equal("Alpha", oList.Row(1).Name)
        Assert.Equal("Beta", oList.Row(2).Name)
        ' The default indexer takes an ID and reports whether it exists, matching without regard
        ' to case.
        Assert.True(oList("ID-b"))
        Assert.Equal("Beta", oList.Item("ID-B").Name)
        ' A missing ID gives a row with an empty name rather than Nothing.
        Assert.Equal("", oList.Item("missing").Name)
        oList.ClearAll()
        Assert.Equal(0, oList.Count)
    End Sub
End Class
