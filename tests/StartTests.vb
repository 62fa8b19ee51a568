Imports ObleZa

''' <summary>The program as it starts: Startup, the main form, START, and Shutdown.</summary>
Public Class StartTests
    <Fact>
    Public Sub StartShowsFolderAndStartStopsOnOneOfItsPhotos()
        Dim folder As String = MakePhotos("start", "alpha", "beta", "gamma")
        Dim settingsPath As String = Path.Combine(Path.GetDirectoryName(GetType(frmMain).Assembly.Location), "ObleZa_Setting.xml")
        Dim shipped As Byte() = File.ReadAllBytes(settingsPath)
        Dim failure As Exception = Nothing
        Dim title As String = Nothing, count As Integer, shownName As String = Nothing, picked As String = Nothing

        Try
            'the shipped settings with a photo folder, its names shown and the fastest shuffle
            Dim s As New AppSettings
            s.ReadXml(settingsPath, s)
            s.PictureFolder = folder
            s.ShowName = True
            s.ShuffleSpeed = 10
            s.WriteXml(settingsPath)

            Dim atShown As New Timer With {.Interval = 200}
            AddHandler atShown.Tick,
                Sub()
                    Dim main As frmMain = Application.OpenForms.OfType(Of frmMain).FirstOrDefault()
                    'Load sets the title last
                    If main Is Nothing OrElse main.Text = "" Then Return
                    atShown.Stop()
                    Try
                        title = main.Text
                        count = main.pctList.Items.Count
                        main.btnStart.PerformClick()
                        shownName = main.lblImgName.Text
                        picked = main.pctList(main.pctList.ShowedList(0)).FileName
                        main.Close()
                    Catch ex As Exception
                        failure = ex
                        Application.Exit()
                    End Try
                End Sub
            atShown.Start()
            Dim boxes = ClosingMessageBoxes(Sub() ObleZa.My.MyApplication.Main(New String() {}))

            If failure IsNot Nothing Then Throw failure
            Assert.Empty(boxes)
            Assert.Equal("ObleZa  v1.0.0", title)
            Assert.Equal(3, count)
            Assert.Equal(folder, Path.GetDirectoryName(picked))
            Assert.Equal(Path.GetFileNameWithoutExtension(picked), shownName)

            'Shutdown wrote the folder and the window's size back
            Dim saved As New AppSettings
            saved.ReadXml(settingsPath, saved)
            Assert.Equal(folder, saved.PictureFolder)
            Assert.Equal(clsSettings.MainSize, saved.MainSize)
            Assert.NotEqual(0, saved.MainSize.Width)
        Finally
            File.WriteAllBytes(settingsPath, shipped)
        End Try
    End Sub
End Class
