Imports ObleZa

''' <summary>The list window (一覧表示): its jobs, its grid and its number entry.</summary>
Public Class ListWindowTests
    Private Shared Function Tiles() As List(Of Button)
        Return ListWindow.pnlMain.Controls.OfType(Of Button).OrderBy(Function(b) b.Top).ThenBy(Function(b) b.Left).ToList()
    End Function

    Private Shared Function Tile(number As Integer) As Button
        Return ListWindow.pnlMain.Controls.OfType(Of Button).Single(Function(b) b.Name = "btnPanel" & (number - 1))
    End Function

    ''' <summary>Main window on a folder of ten photos, the first count of them drawn, and its list open.</summary>
    Private Shared Function OpenList(count As Integer, size As Size) As frmMain
        Dim main As frmMain = ShowMain(
            Sub(s)
                s.PictureFolder = MakePhotos("list", "p0", "p1", "p2", "p3", "p4", "p5", "p6", "p7", "p8", "p9")
                s.ListLocation = New Point(0, 0)
                s.ListSize = size
            End Sub)
        For i As Integer = 0 To count - 1
            main.pctList.ShowedItem = i
        Next
        main.cmnuList.PerformClick()
        Return main
    End Function

    <Fact>
    Public Sub WithNoPhotoDrawnTheListSaysSo()
        Dim main As frmMain = ShowMain(Sub(s) s.PictureFolder = MakePhotos("list", "p0"))
        Try
            Assert.Equal({"一覧表示なし"}, ClosingMessageBoxes(AddressOf main.cmnuList.PerformClick))
            Assert.False(main.cmnuList.Checked)
        Finally
            main.Close()
        End Try
    End Sub

    <Fact>
    Public Sub TilesNewestFirstRevealOnClickAndTheMenuJobs()
        Dim main As frmMain = ShowMain(
            Sub(s)
                s.PictureFolder = MakePhotos("list-jobs", "a", "b", "c")
                s.ShuffleSpeed = 10
            End Sub)
        Try
            main.btnStart.PerformClick()
            main.btnStart.PerformClick()
            main.cmnuList.PerformClick()
            Assert.True(main.cmnuList.Checked)
            Assert.Equal({"btnPanel1", "btnPanel0"}, Tiles().Select(Function(b) b.Name))

            'each pick adds a tile, first in the grid
            main.btnStart.PerformClick()
            Assert.Equal("btnPanel2", Tiles()(0).Name)

            'a click reveals the photo large, with the growing effect, and names the tile; Esc closes it
            clsSettings.Effect = True
            Tile(1).PerformClick()
            Assert.True(ListWindow.pnlGift.Visible)
            Assert.Equal(Path.GetFileNameWithoutExtension(main.pctList(main.pctList.ShowedList(0)).FileName), Tile(1).Text)
            PressKey(Tile(1), Keys.Escape)
            Assert.False(ListWindow.pnlGift.Visible)

            'a resize lays the tiles out again
            Dim before As Size = Tile(1).Size
            ListWindow.Size = New Size(ListWindow.Width + 200, ListWindow.Height + 100)
            Assert.NotEqual(before, Tile(1).Size)

            'always on top is saved and comes back with the window
            ListWindow.cmnuListZorder.PerformClick()
            Assert.Same(main, ListWindow.Owner)
            Assert.True(clsSettings.ListTopMost)
            ListWindow.cmnuListClose.PerformClick()
            Assert.True(ListWindow.IsDisposed)
            Assert.False(main.cmnuList.Checked)
            main.cmnuList.PerformClick()
            Assert.Same(main, ListWindow.Owner)
            Assert.True(ListWindow.cmnuListZorder.Checked)
        Finally
            ListWindow.Close()
            main.Close()
        End Try
    End Sub

    <Fact>
    Public Sub GridFollowsTheCountAndTheWindowsShape()
        Dim main As frmMain = OpenList(2, New Size(600, 300))
        Try
            Dim grid = Function() Tuple.Create(Tiles().Select(Function(b) b.Left).Distinct().Count(), Tiles().Select(Function(b) b.Top).Distinct().Count())
            Dim wide As New Size(600, 300), tall As New Size(300, 600)
            Dim add = Sub(n As Integer)
                          For i As Integer = 1 To n
                              main.pctList.ShowedItem = main.pctList.ShowedCount
                              ListWindow.AddItem()
                          Next
                      End Sub
            Assert.Equal(Tuple.Create(2, 1), grid())
            ListWindow.Size = tall
            Assert.Equal(Tuple.Create(1, 2), grid())
            add(1)
            Assert.Equal(Tuple.Create(1, 3), grid())
            ListWindow.Size = wide
            Assert.Equal(Tuple.Create(3, 1), grid())
            add(1)
            Assert.Equal(Tuple.Create(2, 2), grid())
            add(2)
            Assert.Equal(Tuple.Create(3, 2), grid())
            ListWindow.Size = tall
            Assert.Equal(Tuple.Create(2, 3), grid())
            add(2)
            Assert.Equal(Tuple.Create(2, 4), grid())
            add(1)
            Assert.Equal(Tuple.Create(3, 3), grid())
            'past nine: from the rounded aspect ratio, a column then a row until all fit
            add(1)
            ListWindow.Size = New Size(700, 500)
            Assert.Equal(Tuple.Create(4, 3), grid())
            'a window too small for any text still lays out its tiles and opens and paints a photo
            ListWindow.Size = New Size(120, 40)
            Assert.Equal(10, Tiles().Count)
            Tile(1).PerformClick()
            ListWindow.pictGift.Refresh()
            Assert.True(ListWindow.pnlGift.Visible)
        Finally
            ListWindow.Close()
            main.Close()
        End Try
    End Sub

    <Fact>
    Public Sub TypedNumberOpensItsTileAndArrowsMoveBetweenTiles()
        Dim main As frmMain = OpenList(4, New Size(600, 400))
        Try
            'a digit opens its tile once a second has passed with no other key
            Dim watch As Stopwatch = Stopwatch.StartNew()
            PressKey(Tile(1), Keys.D2)
            Assert.InRange(watch.ElapsedMilliseconds, 1000, 3000)
            Assert.True(ListWindow.pnlGift.Visible)
            Assert.Equal(Path.GetFileNameWithoutExtension(main.pctList(1).FileName), Tile(2).Text)
            PressKey(Tile(1), Keys.Enter)
            Assert.False(ListWindow.pnlGift.Visible)

            'Enter ends the entry at once; a number past the last tile opens nothing
            Dim enter As New Timer With {.Interval = 100}
            AddHandler enter.Tick, Sub()
                                       enter.Stop()
                                       PressKey(Tile(1), Keys.Enter)
                                   End Sub
            enter.Start()
            watch.Restart()
            PressKey(Tile(1), Keys.D5)
            Assert.InRange(watch.ElapsedMilliseconds, 0, 900)
            Assert.False(ListWindow.pnlGift.Visible)
            Assert.False(ListWindow.txtNumber.Visible)

            'newest first, two to a row: 4 3 / 2 1
            Tile(1).Focus()
            PressKey(Tile(1), Keys.Right)
            Assert.True(Tile(4).Focused)
            PressKey(Tile(4), Keys.Left)
            Assert.True(Tile(1).Focused)
            PressKey(Tile(1), Keys.Up)
            Assert.True(Tile(3).Focused)
            PressKey(Tile(3), Keys.Down)
            Assert.True(Tile(1).Focused)
        Finally
            ListWindow.Close()
            main.Close()
        End Try
    End Sub
End Class
