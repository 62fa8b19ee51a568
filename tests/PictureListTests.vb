Imports ObleZa

Public Class PictureListTests
    <Fact>
    Public Sub MissingFolderIsReported()
        Dim list As New PictureList
        Dim boxes = ClosingMessageBoxes(Sub() list.ListRefresh(Path.Combine(Path.GetTempPath(), "no such folder"), False, "", "", 0, 0, "", 0))
        Assert.Equal({"フォルダ指定不適切"}, boxes)
        Assert.Equal(0, list.Items.Count)
    End Sub
End Class
