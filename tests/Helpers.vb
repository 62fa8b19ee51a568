Imports System.Runtime.ExceptionServices
Imports ObleZa

''' <summary>Photos and sounds made for a test, and the forms that a test meets.</summary>
Module Helpers
    ''' <summary>The folder of ObleZa.exe, where it keeps its settings file and sound folder.</summary>
    ReadOnly Property ExeFolder As String
        Get
            Return Path.GetDirectoryName(GetType(frmMain).Assembly.Location)
        End Get
    End Property

    ''' <summary>
    ''' Reads the shipped settings file as Startup does, lets change set what the test needs, and
    ''' shows the main form as the program creates it.
    ''' </summary>
    Function ShowMain(change As Action(Of AppSettings)) As frmMain
        SettingsFile = Path.Combine(ExeFolder, "ObleZa_Setting.xml")
        clsSettings.ReadXml(clsSettings)
        change(clsSettings)
        Dim main As frmMain = ObleZa.My.MyProject.Forms.frmMain
        main.Show()
        Return main
    End Function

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

    ''' <summary>Writes a silent 8 kHz 16-bit mono WAV of the given length into the sound folder.</summary>
    Function MakeSound(name As String, milliseconds As Integer) As String
        Dim file As String = Path.Combine(ExeFolder, "sound", name)
        Directory.CreateDirectory(Path.GetDirectoryName(file))
        Dim data As Integer = 16 * milliseconds
        Using w As New BinaryWriter(IO.File.Create(file))
            w.Write("RIFF".ToCharArray()) : w.Write(36 + data) : w.Write("WAVEfmt ".ToCharArray())
            w.Write(16) : w.Write(CShort(1)) : w.Write(CShort(1)) : w.Write(8000) : w.Write(16000)
            w.Write(CShort(2)) : w.Write(CShort(16))
            w.Write("data".ToCharArray()) : w.Write(data) : w.Write(New Byte(data - 1) {})
        End Using
        Return file
    End Function

    ''' <summary>
    ''' Runs open, which shows a form of type T, and acts on that form once it is loaded (its
    ''' Load sets its title). The form is closed afterwards if act left it open.
    ''' </summary>
    Sub OnForm(Of T As Form)(open As Action, act As Action(Of T))
        Dim failure As Exception = Nothing
        Dim waiting As New Timer With {.Interval = 100}
        AddHandler waiting.Tick,
            Sub()
                Dim frm As T = Application.OpenForms.OfType(Of T).FirstOrDefault()
                If frm Is Nothing OrElse Not frm.Visible OrElse frm.Text = "" Then Return
                waiting.Stop()
                Try
                    act(frm)
                Catch ex As Exception
                    failure = ex
                Finally
                    If Not frm.IsDisposed AndAlso frm.Visible Then frm.Close()
                End Try
            End Sub
        waiting.Start()
        Try
            open()
        Finally
            waiting.Dispose()
        End Try
        If failure IsNot Nothing Then ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    ''' <summary>Raises PreviewKeyDown on the control, the first event of a key pressed on it.</summary>
    Sub PressKey(target As Control, key As Keys)
        GetType(Control).GetMethod("OnPreviewKeyDown", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).
            Invoke(target, {New PreviewKeyDownEventArgs(key)})
    End Sub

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
