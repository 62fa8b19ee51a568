Imports ObleZa

''' <summary>The rules that the jobs rest on.</summary>
Public Class RuleTests
    Private Shared Function Names(list As PictureList, fake As Boolean) As String()
        ' Keeps only the items whose Fake flag matches, then turns them into sorted file names
        ' without extension so that sets can be compared.
        Return list.Items.Cast(Of PictureList.PictureItem).Where(Function(p) p.Fake = fake).
            Select(Function(p) Path.GetFileNameWithoutExtension(p.FileName)).OrderBy(Function(n) n).ToArray()
    End Function

    <Theory>
    <InlineData(False, False, "a b", "y z")>
    <InlineData(False, True, "a b c x", "y z")>
    <InlineData(True, False, "a b", "x")>
    <InlineData(True, True, "a b c", "x")>
    Public Sub ListRefreshSortsPhotosAndDecoys(decoysInside As Boolean, subFolders As Boolean, photos As String, decoys As String)
        ' The folder tree is a and b at the top, c in the sub folder, x in a decoys folder inside
        ' it, and y and z in a sibling folder. With decoys inside and sub folders on, x counts
        ' only as a decoy: a b c against x. With decoys outside and sub folders on, x becomes a
        ' photo.
        Dim folder As String = MakePhotos("refresh", "a", "b")
        MakePhotos(Path.Combine("refresh", "sub"), "c")
        Dim inside As String = MakePhotos(Path.Combine("refresh", "decoys"), "x")
        Dim outside As String = MakePhotos("refresh-decoys", "y", "z")
        Dim list As New PictureList
        ' The paths for photos 1 and 2 are empty and their turns are 0, so only the folder options
        ' vary between rows.
        list.ListRefresh(folder, subFolders, "", "", 0, 0, If(decoysInside, inside, outside), 0)
        Assert.Equal(photos.Split(" "c), Names(list, False))
        Assert.Equal(decoys.Split(" "c), Names(list, True))
    End Sub

    <Fact>
    Public Sub ListRefreshAddsPhotosOneAndTwoOnceAndTurnsMissingOnesOff()
        Dim folder As String = MakePhotos("fixed", "a", "groom")
        Dim bride As String = Path.Combine(MakePhotos("fixed-elsewhere", "bride"), "bride.png")
        Dim list As New PictureList
        list.ListRefresh(folder, False, Path.Combine(folder, "groom.png"), bride, 1, 1, "", 0)
        ' Photo 2 lives outside the folder yet is still added. groom.png is in the folder and is
        ' listed once.
        Assert.Equal({"a", "bride", "groom"}, Names(list, False))
        ' A turn setting of 1 gives a turn index of 0, the first draw.
        Assert.Equal(0, list.GroomShowIndex)

        ' Missing files are left out and their turns become -1. groom.png remains an ordinary
        ' photo.
        list.ListRefresh(folder, False, Path.Combine(folder, "gone.png"), Path.Combine(folder, "gone2.png"), 3, 3, "", 0)
        Assert.Equal({"a", "groom"}, Names(list, False))
        Assert.Equal(-1, list.GroomShowIndex)
        Assert.Equal(-1, list.BrideShowIndex)
    End Sub

    <Fact>
    Public Sub ListRefreshReportsAMissingFolderAndAFolderWithNoPhoto()
        Dim list As New PictureList
        Dim empty As String = Path.Combine(Path.GetTempPath(), "ObleZaTest", "empty")
        Directory.CreateDirectory(empty)
        ' A missing folder and an empty folder each raise one message box, each with its own
        ' caption.
        Assert.Equal({"フォルダ指定不適切"}, ClosingMessageBoxes(Sub() list.ListRefresh(empty & "-missing", False, "", "", 0, 0, "", 0)))
        Assert.Equal({"リスト作成エラー"}, ClosingMessageBoxes(Sub() list.ListRefresh(empty, False, "", "", 0, 0, "", 0)))
        Assert.Equal(0, list.Items.Count)
        ' After a failed refresh the list is empty and counts as all shown.
        Assert.True(list.AllShowed)
    End Sub

    <Fact>
    Public Sub TurnsOfPhotosOneAndTwoStayInRangeAndApart()
        Dim list As New PictureList
        ' The turns are random, so 200 tries check the ranges (0 to 2 for photo 1, 0 to 1 for
        ' photo 2) and that the two never share a turn.
        For i As Integer = 1 To 200
            list.ShowRefresh(3, 2, 0)
            Assert.InRange(list.GroomShowIndex, 0, 2)
            Assert.InRange(list.BrideShowIndex, 0, 1)
            Assert.NotEqual(list.GroomShowIndex, list.BrideShowIndex)
        Next
        'one turn each: photo 2 comes right after photo 1
        list.ShowRefresh(1, 1, 0)
        Assert.Equal({0, 1}, {list.GroomShowIndex, list.BrideShowIndex})
        ' Both 0 and -1 switch a photo's turn off.
        list.ShowRefresh(0, -1, 0)
        Assert.Equal({-1, -1}, {list.GroomShowIndex, list.BrideShowIndex})
    End Sub

    <Theory>
    <InlineData(1, 6, 25)>
    <InlineData(2, 4, 17)>
    <InlineData(3, 3, 11)>
    <InlineData(4, 2, 6)>
    <InlineData(5, 0, 1)>
    <InlineData(9, 0, 1)>
    Public Sub SlipTurnFallsInItsFrequencysWindow(frequency As Integer, first As Integer, last As Integer)
        Dim list As New PictureList
        For i As Integer = 1 To 300
            list.SlipTimingSet(10, frequency)
            ' The window is shifted by the first argument: frequency 3 with 10 gives turns 13 to
            ' 21. Frequencies 5 and 9 share the window 10 to 11.
            Assert.InRange(list.SlipShowIndex, first + 10, last + 10)
        Next
        ' A frequency of 0 switches the slip off.
        list.SlipTimingSet(10, 0)
        Assert.Equal(-1, list.SlipShowIndex)
    End Sub

    <Fact>
    Public Sub MyRandomGivesEachIndexOnceACycle()
        Dim rnd As New frmMain.MyRandom(6)
        For cycle As Integer = 1 To 3
            ' Each run of six draws is a permutation of 0 to 5, and after three cycles the pool
            ' has refilled each time.
            Assert.Equal(Enumerable.Range(0, 6), Enumerable.Range(0, 6).Select(Function(i) rnd.NextRand).OrderBy(Function(i) i))
        Next
    End Sub

    <Fact>
    Public Sub ClrChkKeepsAReadableColourAndInvertsTheOthers()
        ' White on black is readable, so it comes back unchanged.
        Assert.Equal(Color.White.ToArgb(), clr_chk(Color.Black, Color.White).ToArgb())
        'too little brightness difference: inverted, alpha kept
        Assert.Equal(Color.FromArgb(128, 255, 255, 255).ToArgb(), clr_chk(Color.Black, Color.FromArgb(128, 0, 0, 0)).ToArgb())
        'bright enough apart, but a contrast ratio under 5: inverted
        Assert.Equal(Color.Black.ToArgb(), clr_chk(Color.Red, Color.White).ToArgb())
    End Sub

    <Fact>
    Public Sub SettingsRoundTripThroughXml()
        Dim file As String = Path.Combine(Path.GetTempPath(), "ObleZaTest", "settings.xml")
        Dim font As New Font(FontFamily.GenericSerif, 15.5F, FontStyle.Bold Or FontStyle.Italic)
        Dim saved As New AppSettings With {.ImgNameFont = font, .ImgNameFontColor = Color.FromArgb(128, 10, 20, 30),
                                           .MainSize = New Size(640, 480), .ButtonForm = AppSettings.FormType.Strings}
        ' WriteXml and ReadXml both report success as DialogResult.OK.
        Assert.Equal(DialogResult.OK, saved.WriteXml(file))

        Dim read As New AppSettings
        Assert.Equal(DialogResult.OK, read.ReadXml(file, read))
        ' The font is compared by name, size and style. The colour is compared by ARGB, so that
        ' its alpha of 128 is checked too.
        Assert.Equal(font.Name, read.ImgNameFont.Name)
        Assert.Equal(15.5F, read.ImgNameFont.Size)
        Assert.Equal(FontStyle.Bold Or FontStyle.Italic, read.ImgNameFont.Style)
        Assert.Equal(Color.FromArgb(128, 10, 20, 30).ToArgb(), read.ImgNameFontColor.ToArgb())
        Assert.Equal(New Size(640, 480), read.MainSize)
        Assert.Equal(AppSettings.FormType.Strings, read.ButtonForm)
    End Sub
End Class
