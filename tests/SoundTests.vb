Imports ObleZa

''' <summary>The options dialog's sound previews, through the winmm stand-in, and START's sounds.</summary>
Public Class SoundTests
    <Fact>
    Public Sub PreviewPlaysForTheSoundsLengthAndASecondPressStopsIt()
        ' Two silent WAVs in the sound folder, one of 300 ms and one of 1500 ms.
        MakeSound("short.wav", 300)
        MakeSound("long.wav", 1500)
        Dim main As frmMain = ShowMain(Sub(s) s.PictureFolder = MakePhotos("sound", "a"))
        Try
            OnForm(Of frmOption)(
                AddressOf main.cmnuOption.PerformClick,
                Sub(dlg)
                    ' Each sound combo lists the files in the sound folder.
                    For Each list In {dlg.cmbShuffleSound, dlg.cmbFinishSound, dlg.cmbSlipSound}
                        Assert.Equal({"long.wav", "short.wav"}, list.Items.Cast(Of String).OrderBy(Function(n) n))
                    Next

                    'the short sound plays to its end: stop_g meanwhile, play_g after
                    Dim before As Image = dlg.btnFinishSound.Image, during As Image = Nothing
                    ' The look at 150 ms falls in the middle of the 300 ms sound, while its button
                    ' shows the playing image.
                    Dim look As New Timer With {.Interval = 150}
                    AddHandler look.Tick, Sub()
                                              look.Stop()
                                              during = dlg.btnFinishSound.Image
                                          End Sub
                    look.Start()
                    dlg.cmbFinishSound.SelectedItem = "short.wav"
                    Dim watch As Stopwatch = Stopwatch.StartNew()
                    ' The click returns only when the sound ends. The elapsed time therefore
                    ' covers the 300 ms length, and the button's image has changed again by then.
                    dlg.btnFinishSound.PerformClick()
                    Assert.InRange(watch.ElapsedMilliseconds, 300, 1200)
                    Assert.NotSame(before, during)
                    Assert.NotSame(during, dlg.btnFinishSound.Image)

                    'a second press while the long one plays stops it
                    Dim second As New Timer With {.Interval = 300}
                    AddHandler second.Tick, Sub()
                                                second.Stop()
                                                dlg.btnShuffleSound.PerformClick()
                                            End Sub
                    second.Start()
                    dlg.cmbShuffleSound.SelectedItem = "long.wav"
                    watch.Restart()
                    dlg.btnShuffleSound.PerformClick()
                    Assert.InRange(watch.ElapsedMilliseconds, 300, 1200)

                    dlg.cmbSlipSound.SelectedItem = "short.wav"
                    dlg.btnOK.PerformClick()
                End Sub)

            ' OK saves each choice as a full path in the program's sound folder.
            Dim soundFolder As String = ExeFolder & "\sound\"
            Assert.Equal(soundFolder & "long.wav", clsSettings.ShuffleSound)
            Assert.Equal(soundFolder & "short.wav", clsSettings.FinishSound)
            Assert.Equal(soundFolder & "short.wav", clsSettings.SlipSound)
        Finally
            main.Close()
        End Try
    End Sub

    <Theory>
    <InlineData(True)>
    <InlineData(False)>
    Public Sub StartWithSoundOnStopsOnAPhoto(repeat As Boolean)
        ' The test runs with the shuffle sound both looping and not looping.
        Dim shuffle As String = MakeSound("long.wav", 1500), finish As String = MakeSound("short.wav", 300)
        Dim main As frmMain = ShowMain(
            Sub(s)
                s.PictureFolder = MakePhotos("sound", "a", "b")
                s.ShuffleSpeed = 10
                s.Sound = True
                s.ShuffleSound = shuffle
                s.ShuffleSoundLoop = repeat
                s.FinishSound = finish
            End Sub)
        Try
            ' START with sound on raises no message box and ends on one drawn photo.
            Assert.Empty(ClosingMessageBoxes(AddressOf main.btnStart.PerformClick))
            Assert.Equal(1, main.pctList.ShowedCount)
        Finally
            main.Close()
        End Try
    End Sub
End Class
