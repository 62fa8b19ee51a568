''' <summary>Photos made for a test, and the closing of message boxes that a test meets.</summary>
Module Helpers
    ''' <summary>Makes a folder under the temp folder holding one small PNG photo for each name.</summary>
    Function MakePhotos(folder As String, ParamArray names As String()) As String
        Dim dir As String = Path.Combine(Path.GetTempPath(), "ObleZaTest", folder)
        Directory.CreateDirectory(dir)
        For Each name As String In names
            Using bmp As New Bitmap(80, 60)
                Using g As Graphics = Graphics.FromImage(bmp)
                    g.Clear(Color.FromArgb(name.GetHashCode() Or &HFF000000))
                End Using
                bmp.Save(Path.Combine(dir, name & ".png"), Imaging.ImageFormat.Png)
            End Using
        Next
        Return dir
    End Function

    ''' <summary>
    ''' Runs action and closes every message box that opens meanwhile; their captions are
    ''' returned.
    ''' </summary>
    Function ClosingMessageBoxes(action As Action) As List(Of String)
        Dim texts As New List(Of String)
        Dim closer As New Timer With {.Interval = 100}
        AddHandler closer.Tick,
            Sub()
                For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                    If f.GetType().Name = "MessageBoxForm" Then
                        texts.Add(f.Text)
                        f.Close()
                    End If
                Next
            End Sub
        closer.Start()
        Try
            action()
        Finally
            closer.Dispose()
        End Try
        Return texts
    End Function
End Module
