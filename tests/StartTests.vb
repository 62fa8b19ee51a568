Imports ObleZa

''' <summary>The program as it starts: Startup, the main form, START, and Shutdown.</summary>
Public Class StartTests
    <Fact>
    Public Sub StartShowsFolderAndStartStopsOnOneOfItsPhotos()
        ' Three photos are made so the list count checked below is exactly 3.
        Dim folder As String = MakePhotos("start", "alpha", "beta", "gamma")
        Dim settingsPath As String = Path.Combine(ExeFolder, "ObleZa_Setting.xml")
        ' The raw bytes are kept so the Finally block can restore the shipped settings file
        ' exactly, even if an assertion fails.
        Dim shipped As Byte() = File.ReadAllBytes(settingsPath)
        Dim title As String = Nothing, count As Integer, shownName As String = Nothing, picked As String = Nothing

        Try
            'the shipped settings with a photo folder, its names shown and the fastest shuffle
            Dim s As New AppSettings
            s.ReadXml(settingsPath, s)
            s.PictureFolder = folder
            s.ShowName = True
            s.ShuffleSpeed = 10
            s.WriteXml(settingsPath)

            Dim boxes = ClosingMessageBoxes(
                Sub() OnForm(Of frmMain)(
                    Sub() ObleZa.My.MyApplication.Main(New String() {}),
                    Sub(main)
                        title = main.Text
                        count = main.pctList.Items.Count
                        ' Clicking START stops on one photo, so the label and the first entry of
                        ' ShowedList are read only after the click.
                        main.btnStart.PerformClick()
                        shownName = main.lblImgName.Text
                        picked = main.pctList(main.pctList.ShowedList(0)).FileName
                        ' Closing the main form leads to Shutdown, which writes the settings that
                        ' are read back below.
                        main.Close()
                    End Sub))

            ' No message box may appear while the program runs.
            Assert.Empty(boxes)
            Assert.Equal("ObleZa  v1.0.0", title)
            Assert.Equal(3, count)
            Assert.Equal(folder, Path.GetDirectoryName(picked))
            ' The label shows the picked file's name without its extension.
            Assert.Equal(Path.GetFileNameWithoutExtension(picked), shownName)

            'Shutdown wrote the folder and the window's size back
            Dim saved As New AppSettings
            saved.ReadXml(settingsPath, saved)
            Assert.Equal(folder, saved.PictureFolder)
            Assert.Equal(clsSettings.MainSize, saved.MainSize)
            ' A nonzero width keeps the size comparison from passing on two empty sizes.
            Assert.NotEqual(0, saved.MainSize.Width)
        Finally
            File.WriteAllBytes(settingsPath, shipped)
        End Try
    End Sub
End Class
