Imports ObleZa

''' <summary>One test a job of the main window, through the forms as the program joins them.</summary>
Public Class JobTests
    Private Shared Function Drawn(main As frmMain) As List(Of String)
        Return main.pctList.ShowedList.Take(main.pctList.ShowedCount).Select(Function(i) Path.GetFileNameWithoutExtension(main.pctList(i).FileName)).ToList()
    End Function

    <Fact>
    Public Sub StopButtonShufflesUntilStopAndClosingIsRefusedMeanwhile()
        ' ShowMain reloads the shipped settings file and only then applies these changes, so a
        ' setting left by an earlier test does not carry over. StopButton is the setting under
        ' test, and the speed of 10 is used by every test that draws.
        Dim main As frmMain = ShowMain(
            Sub(s)
                s.PictureFolder = MakePhotos("stop", "a", "b", "c")
                s.ShuffleSpeed = 10
                s.StopButton = True
            End Sub)
        Try
            ' during stays Nothing until the first tick, and that is how the handler tells its two
            ' ticks apart. closed starts True, so the assert on it fails if the second tick never
            ' runs.
            Dim during As String = Nothing, closed As Boolean = True
            ' The ticks fire while the START click below is still running. The first tick comes a
            ' full second in, once shuffling is well under way.
            Dim press As New Timer With {.Interval = 1000}
            AddHandler press.Tick,
                Sub()
                    If during Is Nothing Then
                        'still shuffling well after the speed-up: press STOP
                        during = main.btnStart.Text
                        main.btnStart.PerformClick()
                        ' Shortening the interval brings the second tick in soon after STOP, while
                        ' the draw is still slowing down.
                        press.Interval = 100
                    Else
                        'slowing down: closing is refused
                        press.Stop()
                        main.Close()
                        ' If the form refuses to close, it is not disposed, so closed ends False.
                        closed = main.IsDisposed
                    End If
                End Sub
            press.Start()
            ' This click returns only when the draw has stopped. The press timer's ticks happen
            ' inside it, which is why the timer is disposed only after it returns.
            main.btnStart.PerformClick()
            press.Dispose()

            Assert.Equal("STOP", during)
            Assert.False(closed)
            ' The button reads START again once the draw has ended, and the single run drew
            ' exactly one photo.
            Assert.Equal("START", main.btnStart.Text)
            Assert.Equal(1, main.pctList.ShowedCount)
        Finally
            ' The draw is over by now, so this close is not refused.
            main.Close()
        End Try
    End Sub

    <Fact>
    Public Sub PhotosOneAndTwoComeAtTheirTurnsDecoysNeverAndEachPhotoOnce()
        ' Five photos, groom and bride among them, plus a separate folder of two decoys.
        Dim folder As String = MakePhotos("turns", "p1", "p2", "p3", "groom", "bride")
        Dim decoys As String = MakePhotos("turns-decoys", "d1", "d2")
        Dim main As frmMain = ShowMain(
            Sub(s)
                s.PictureFolder = folder
                s.FakePictureFolder = decoys
                s.GroomPicture = Path.Combine(folder, "groom.png")
                'turns 0 and 1: at a later turn a random draw may have taken the photo already
                s.GroomNum = 1
                s.BridePicture = Path.Combine(folder, "bride.png")
                s.BrideNum = 1
                s.OneTime = True
                s.ShuffleSpeed = 10
            End Sub)
        Try
            ' The turns are read before any draw. Each is an index into the drawn order that Drawn
            ' returns.
            Dim groomTurn As Integer = main.pctList.GroomShowIndex, brideTurn As Integer = main.pctList.BrideShowIndex
            ' Seven items: the five photos in the folder plus the two decoys. Groom and bride are
            ' files in that folder, and each is listed only once.
            Assert.Equal(7, main.pctList.Items.Count)
            ' Five presses, one for each real photo. With OneTime, none can repeat.
            For i As Integer = 1 To 5
                main.btnStart.PerformClick()
            Next
            Dim picks As List(Of String) = Drawn(main)
            ' Sorted so that the draw order doesn't matter. The result holds the five photos once
            ' each and no decoy name.
            Assert.Equal({"bride", "groom", "p1", "p2", "p3"}, picks.OrderBy(Function(n) n))
            Assert.Equal("groom", picks(groomTurn))
            Assert.Equal("bride", picks(brideTurn))

            'all shown: START asks to reset, and without a yes draws nothing
            Assert.Equal({"全て表示済み"}, ClosingMessageBoxes(AddressOf main.btnStart.PerformClick))
            ' The refused press drew nothing, so the count stays at the five photos.
            Assert.Equal(5, main.pctList.ShowedCount)
        Finally
            main.Close()
        End Try
    End Sub

    <Fact>
    Public Sub WithPhotosAllowedAgainStartGoesOnPastTheLastPhoto()
        Dim main As frmMain = ShowMain(
            Sub(s)
                s.PictureFolder = MakePhotos("again", "a", "b")
                s.OneTime = False
                s.ShowName = True
                s.ShuffleSpeed = 10
            End Sub)
        Try
            ' Picture is a non-public instance field of frmMain. It is read after each press to
            ' capture the image then on screen.
            Dim picture As Reflection.FieldInfo = GetType(frmMain).GetField("Picture", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
            Dim shown As New List(Of Image)
            Dim boxes = ClosingMessageBoxes(
                Sub()
                    ' Three presses on two photos: with OneTime off, the third draw goes past the
                    ' end of the list without any message box.
                    For i As Integer = 1 To 3
                        main.btnStart.PerformClick()
                        shown.Add(CType(picture.GetValue(main), Image))
                    Next
                End Sub)
            Assert.Empty(boxes)
            Assert.Equal(3, main.pctList.ShowedCount)
            ' With ShowName on, the label shows the name of the third, latest draw.
            Assert.Equal(Drawn(main)(2), main.lblImgName.Text)
            'each photo is let go once the next is loaded; the last stays shown
            Assert.Throws(Of ArgumentException)(Function() shown(0).Width)
            Assert.Equal(80, shown(2).Width)
        Finally
            main.Close()
        End Try
    End Sub

    <Theory>
    <InlineData(True)>
    <InlineData(False)>
    Public Sub SlipAtItsTurnSwapsThePickAndSetsTheNextTurn(effect As Boolean)
        Dim main As frmMain = ShowMain(
            Sub(s)
                s.PictureFolder = MakePhotos("slip", "a", "b", "c", "d")
                ' Slip sets how often a slip happens; RuleTests checks the window of turns each
                ' frequency gives. Both values of Effect must give the same outcome.
                s.Slip = 5
                s.Effect = effect
                s.ShuffleSpeed = 10
            End Sub)
        Try
            ' The slip turn is read before drawing. The loop below then presses START turn + 1
            ' times, so the last press lands on that turn: for a turn of 1, that is two presses.
            Dim turn As Integer = main.pctList.SlipShowIndex
            Dim boxes = ClosingMessageBoxes(
                Sub()
                    For i As Integer = 0 To turn
                        main.btnStart.PerformClick()
                    Next
                End Sub)
            Assert.Empty(boxes)
            ' The slip swaps the pick rather than adding a draw, so the count equals the number of
            ' presses.
            Assert.Equal(turn + 1, main.pctList.ShowedCount)
            ' Having used its turn, the slip is given a later one.
            Assert.True(main.pctList.SlipShowIndex > turn)
        Finally
            main.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ResetForgetsDrawnPhotosAndEmptiesTheList()
        Dim main As frmMain = ShowMain(
            Sub(s)
                s.PictureFolder = MakePhotos("reset", "a", "b")
                s.ShowName = True
                s.ShuffleSpeed = 10
            End Sub)
        Try
            ' One draw first, so the list window has a tile and the reset has something to forget.
            main.btnStart.PerformClick()
            main.cmnuList.PerformClick()
            Assert.Single(ListWindow.pnlMain.Controls.OfType(Of Button))

            main.cmnuReset.PerformClick()
            Assert.Equal(0, main.pctList.ShowedCount)
            Assert.Equal("", main.lblImgName.Text)
            ' The list window stays open through the reset and loses its tile.
            Assert.Empty(ListWindow.pnlMain.Controls.OfType(Of Button))
        Finally
            ' Both windows are closed, the list window first.
            ListWindow.Close()
            main.Close()
        End Try
    End Sub

    <Fact>
    Public Sub OptionsCancelKeepsAndOkSavesAndAppliesWithTheResetWarning()
        Dim first As String = MakePhotos("options1", "a", "b"), second As String = MakePhotos("options2", "c", "d", "e")
        Dim main As frmMain = ShowMain(
            Sub(s)
                s.PictureFolder = first
                s.ShuffleSpeed = 10
            End Sub)
        Try
            ' One draw, so the cancelled dialog can be shown to keep it and the OK to clear it.
            main.btnStart.PerformClick()
            OnForm(Of frmOption)(AddressOf main.cmnuOption.PerformClick,
                Sub(dlg)
                    ' The dialog opens on the current settings.
                    Assert.Equal(first, dlg.txtFolder.Text)
                    Assert.Equal(10, dlg.trkShuffleSpeed.Value)
                    dlg.txtFolder.Text = second
                    dlg.btnCancel.PerformClick()
                End Sub)
            ' Cancel leaves both the settings and the drawn photo as they were.
            Assert.Equal(first, clsSettings.PictureFolder)
            Assert.Equal(1, main.pctList.ShowedCount)

            'a photo 1 that does not exist is turned off
            Dim boxes = ClosingMessageBoxes(
                Sub() OnForm(Of frmOption)(AddressOf main.cmnuOption.PerformClick,
                    Sub(dlg)
                        dlg.txtFolder.Text = second
                        ' This file does not exist, so OK saves photo 1 with its turn set to -1
                        ' (checked below). photo 2 is c.png, which does exist in the new folder.
                        dlg.txtGroom.Text = Path.Combine(second, "missing.png")
                        dlg.txtBride.Text = Path.Combine(second, "c.png")
                        dlg.numBride.Value = 2
                        dlg.btnBackColor.BackColor = Color.Navy
                        ' The combo's indices are used as FormType values.
                        dlg.cmbButtonForm.SelectedIndex = AppSettings.FormType.Heart
                        dlg.chkOneTime.Checked = True
                        dlg.btnOK.PerformClick()
                    End Sub))
            ' Exactly one message box opens on OK, and this is its caption. ClosingMessageBoxes
            ' closes it without any answer.
            Assert.Equal({"リセット 確認"}, boxes)
            Assert.Equal(second, clsSettings.PictureFolder)
            Assert.Equal(-1, clsSettings.GroomNum)
            Assert.Equal(2, clsSettings.BrideNum)
            Assert.True(clsSettings.OneTime)
            ' The list is rebuilt from the second folder: c, d and e. c.png is also photo 2 but is
            ' counted once, and nothing is drawn yet.
            Assert.Equal(3, main.pctList.Items.Count)
            Assert.Equal(0, main.pctList.ShowedCount)
            ' The colours are compared as ARGB values, because Color equality also compares names
            ' and a named Navy would not equal an unnamed colour of the same value.
            Assert.Equal(Color.Navy.ToArgb(), main.BackColor.ToArgb())
            Assert.Equal(AppSettings.FormType.Heart, clsSettings.ButtonForm)
            ' The Heart form is applied to START as a clipping Region.
            Assert.NotNull(main.btnStart.Region)
        Finally
            main.Close()
        End Try
    End Sub

    <Fact>
    Public Sub MuteShowsTheStateAndTogglesSound()
        Dim main As frmMain = ShowMain(Sub(s) s.PictureFolder = MakePhotos("mute", "a"))
        Try
            ' Two rounds. The first expects sound on, as read from the settings file, and each
            ' click flips both the setting and the menu's check and caption.
            For Each sound As Boolean In {True, False}
                ' The menu is opened before Checked is read and is closed after the click.
                main.cmnuMain.Show(main, Point.Empty)
                Assert.Equal(Not sound, main.cmnuMute.Checked)
                main.cmnuMute.PerformClick()
                main.cmnuMain.Close()
                Assert.Equal(Not sound, clsSettings.Sound)
                Assert.Equal(If(sound, "ミュート解除(&M)", "ミュート(&M)"), main.cmnuMute.Text)
            Next
        Finally
            main.Close()
        End Try
    End Sub

    <Fact>
    Public Sub FullScreenOnBothWindowsAndBack()
        Dim main As frmMain = ShowMain(
            Sub(s)
                s.PictureFolder = MakePhotos("full", "a")
                s.ShuffleSpeed = 10
            End Sub)
        Try
            ' A drawn photo is needed, since with none the list window only shows a message box
            ' instead of opening.
            main.btnStart.PerformClick()
            main.cmnuList.PerformClick()
            ' Each window is paired with its own full-screen item, and the same two-click check
            ' runs on both.
            For Each pair In {Tuple.Create(Of Form, ToolStripMenuItem)(main, main.cmnuFullScreen),
                              Tuple.Create(Of Form, ToolStripMenuItem)(ListWindow, ListWindow.cmnuListFullScreen)}
                pair.Item2.PerformClick()
                Assert.Equal(FormBorderStyle.None, pair.Item1.FormBorderStyle)
                Assert.Equal("フルスクリーン中止(&F)", pair.Item2.Text)
                ' The second click restores the sizable border and the first caption, so each
                ' window ends as it began.
                pair.Item2.PerformClick()
                Assert.Equal(FormBorderStyle.Sizable, pair.Item1.FormBorderStyle)
                Assert.Equal("フルスクリーン(&F)", pair.Item2.Text)
            Next
        Finally
            ListWindow.Close()
            main.Close()
        End Try
    End Sub

    <Fact>
    Public Sub NextStartPlacesBothWindowsAsSaved()
        Dim main As frmMain = ShowMain(
            Sub(s)
                s.PictureFolder = MakePhotos("places", "a")
                s.ShuffleSpeed = 10
                s.MainLocation = New Point(30, 40)
                s.MainSize = New Size(500, 450)
                s.ListLocation = New Point(300, 200)
                s.ListSize = New Size(400, 300)
            End Sub)
        Try
            ' The main window opens at exactly the saved location and size.
            Assert.Equal(New Rectangle(30, 40, 500, 450), main.Bounds)
            main.btnStart.PerformClick()
            ' The list window can only open after a draw, and then it takes its saved bounds.
            main.cmnuList.PerformClick()
            Assert.Equal(New Rectangle(300, 200, 400, 300), ListWindow.Bounds)

            'moves and resizes are kept for the next exit
            main.Bounds = New Rectangle(50, 60, 520, 470)
            ListWindow.Bounds = New Rectangle(310, 210, 420, 330)
            ' The settings follow each move and resize at once, with no need to close the window.
            Assert.Equal(New Point(50, 60), clsSettings.MainLocation)
            Assert.Equal(New Size(520, 470), clsSettings.MainSize)
            Assert.Equal(New Point(310, 210), clsSettings.ListLocation)
            Assert.Equal(New Size(420, 330), clsSettings.ListSize)
        Finally
            ' The list window is closed before main.
            ListWindow.Close()
            main.Close()
        End Try
    End Sub
End Class
