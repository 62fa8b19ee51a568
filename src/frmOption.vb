' Loads the current values from clsSettings into the option controls, lets the user change them
' through folder, file, color and font dialogs, and writes them back to clsSettings only when OK
' is clicked, so Cancel leaves the settings as they were. Sound choices are the .wav file names in
' a "sound" folder beside the executable. The settings keep full paths, while the combo boxes show
' only file names. The ImgNameFont and ImgNameFontColor fields hold the pending font choice
' between Load and OK. Sound previews go through MCI under one shared alias.
Option Explicit On
Imports System.Text
Imports System.Runtime.InteropServices

Public Class frmOption
    ''' <summary>
    ''' Every call in this form discards the returned MCI error code, so a failed command shows up
    ''' only as an empty or unchanged status answer.
    ''' </summary>
    Private Declare Auto Function mciSendString Lib "winmm.dll" _
     (ByVal command As String, _
      ByVal ReturnString As StringBuilder, _
      ByVal ReturnLength As Integer, _
      ByVal hwndCallback As IntPtr) As Integer

    ''' <summary>
    ''' All three preview buttons use this one alias. A click on any preview button while a sound
    ''' plays therefore stops that sound, whichever button started it.
    ''' </summary>
    Private aliasName As String = "DemoSound"

    ''' <summary>
    ''' These are copied from clsSettings at load and back at OK. The font dialog changes only these
    ''' fields and the button preview, not the settings.
    ''' </summary>
    Private ImgNameFont As Font
    Private ImgNameFontColor As Color

    Private Sub frmOption_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Me.Text = My.Application.Info.Title & " - オプション"

        Dim SoundFolder, SoundFile As String
        Dim SoundFileArray() As String

        With clsSettings
            Me.txtFolder.Text = .PictureFolder
            Me.chkSubFolder.Checked = .SubFolder
            ' A count of zero or less means no picture is set, because OK stores -1 when the file
            ' is missing. The box then shows an empty path and a default count of 10.
            If .GroomNum > 0 Then
                Me.txtGroom.Text = .GroomPicture
                Me.numGroom.Value = .GroomNum
            Else
                Me.txtGroom.Text = ""
                Me.numGroom.Value = 10
            End If
            If .BrideNum > 0 Then
                Me.txtBride.Text = .BridePicture
                Me.numBride.Value = .BrideNum
            Else
                Me.txtBride.Text = ""
                Me.numBride.Value = 10
            End If
            Me.txtFakeFolder.Text = .FakePictureFolder
            Me.trkShuffleSpeed.Value = .ShuffleSpeed
            Me.chkZoom.Checked = .Zoom
            Me.chkEffect.Checked = .Effect
            Me.chkOneTime.Checked = .OneTime
            Me.chkImgName.Checked = .ShowName
            Me.ImgNameFont = .ImgNameFont
            Me.ImgNameFontColor = .ImgNameFontColor
            ' The preview takes the family and style but a fixed 9 pt, so a large chosen size
            ' still fits on the button.
            Me.btnImgNameFont.Font = New Font(Me.ImgNameFont.FontFamily, 9, Me.ImgNameFont.Style)
            Me.btnImgNameFont.ForeColor = Me.ImgNameFontColor
            ' The font button takes the window background color, so the name text is previewed
            ' against the background it will be drawn on.
            Me.btnImgNameFont.BackColor = Color.FromArgb(.BackColor)
            ' The stored number is used directly as the list position, so the item order in
            ' cmbSlip must match the stored values.
            Me.cmbSlip.SelectedIndex = .Slip
            Me.btnBackColor.BackColor = Color.FromArgb(.BackColor)
            ' clr_chk gets the button background and black, and its result becomes the caption
            ' color. The same call follows every color change in btnColor_Click.
            Me.btnBackColor.ForeColor = clr_chk(Me.btnBackColor.BackColor, Color.Black)
            Me.btnButtonColor.BackColor = Color.FromArgb(.ButtonColor)
            Me.btnButtonColor.ForeColor = clr_chk(Me.btnButtonColor.BackColor, Color.Black)
            Me.cmbButtonForm.SelectedIndex = .ButtonForm
            Me.chkStopButton.Checked = .StopButton
            Me.chkSound.Checked = .Sound
            ' The folder is created if it is absent so that GetFiles, which throws on a missing
            ' directory, always has a folder to scan.
            SoundFolder = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location) & "\sound"
            If Not System.IO.Directory.Exists(SoundFolder) Then System.IO.Directory.CreateDirectory(SoundFolder)
            SoundFileArray = System.IO.Directory.GetFiles(SoundFolder, "*.wav")
            ' Every name goes into all three combos, so they share the same list in the same
            ' order.
            For Each SoundFile In SoundFileArray
                SoundFile = System.IO.Path.GetFileName(SoundFile)
                Me.cmbShuffleSound.Items.Add(SoundFile)
                Me.cmbFinishSound.Items.Add(SoundFile)
                Me.cmbSlipSound.Items.Add(SoundFile)
            Next SoundFile

            ' Selection matches on file name only. If the stored file is no longer in the sound
            ' folder, no item matches and the combo is left without a selection.
            Me.cmbShuffleSound.SelectedItem = System.IO.Path.GetFileName(.ShuffleSound)
            ' True converts to 1 and False to 0, so list position 1 means looping. OK reverses
            ' this by comparing the index with 1.
            Me.cmbShuffleSoundLoop.SelectedIndex = Convert.ToInt32(.ShuffleSoundLoop)
            Me.cmbFinishSound.SelectedItem = System.IO.Path.GetFileName(.FinishSound)
            Me.cmbSlipSound.SelectedItem = System.IO.Path.GetFileName(.SlipSound)
        End With
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        Dim SoundFolder, SoundFile As String

        With clsSettings
            .PictureFolder = Me.txtFolder.Text
            .SubFolder = Me.chkSubFolder.Checked
            ' An empty or missing path stores "" and -1 rather than the chosen count. Load reads
            ' that as "not set".
            If System.IO.File.Exists(Me.txtGroom.Text) Then
                .GroomPicture = Me.txtGroom.Text
                .GroomNum = Me.numGroom.Value
            Else
                .GroomPicture = ""
                .GroomNum = -1
            End If
            If System.IO.File.Exists(Me.txtBride.Text) Then
                .BridePicture = Me.txtBride.Text
                .BrideNum = Me.numBride.Value
            Else
                .BridePicture = ""
                .BrideNum = -1
            End If
            .FakePictureFolder = Me.txtFakeFolder.Text
            .ShuffleSpeed = Me.trkShuffleSpeed.Value
            .Zoom = Me.chkZoom.Checked
            .Effect = Me.chkEffect.Checked
            .OneTime = Me.chkOneTime.Checked
            .ShowName = Me.chkImgName.Checked
            .ImgNameFont = Me.ImgNameFont
            .ImgNameFontColor = Me.ImgNameFontColor
            .Slip = Me.cmbSlip.SelectedIndex
            ' Colors are stored as ARGB integers, and Load turns them back with Color.FromArgb.
            .BackColor = Me.btnBackColor.BackColor.ToArgb
            .ButtonColor = Me.btnButtonColor.BackColor.ToArgb
            ' The list position is cast to the enum, so the combo items must follow the enum's
            ' value order.
            .ButtonForm = CType(Me.cmbButtonForm.SelectedIndex, AppSettings.FormType)
            .StopButton = Me.chkStopButton.Checked
            .Sound = Me.chkSound.Checked
            SoundFolder = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location) & "\sound"
            ' Unlike the groom and bride pictures, a sound setting is not cleared when nothing is
            ' selected or the file is gone; the stored path is kept.
            If Not Me.cmbShuffleSound.SelectedItem Is Nothing Then
                SoundFile = SoundFolder & "\" & Me.cmbShuffleSound.SelectedItem.ToString
                If System.IO.File.Exists(SoundFile) Then .ShuffleSound = SoundFile
            End If
            .ShuffleSoundLoop = (Me.cmbShuffleSoundLoop.SelectedIndex = 1)
            If Not Me.cmbFinishSound.SelectedItem Is Nothing Then
                SoundFile = SoundFolder & "\" & Me.cmbFinishSound.SelectedItem.ToString
                If System.IO.File.Exists(SoundFile) Then .FinishSound = SoundFile
            End If
            If Not Me.cmbSlipSound.SelectedItem Is Nothing Then
                SoundFile = SoundFolder & "\" & Me.cmbSlipSound.SelectedItem.ToString
                If System.IO.File.Exists(SoundFile) Then .SlipSound = SoundFile
            End If
        End With


        ' Setting DialogResult before closing lets a caller using ShowDialog tell OK from Cancel.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnFolder_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFolder.Click
        ' The dialog opens at the current text and only picks an existing folder. The text box
        ' changes only on OK.
        Using FolderDialog As New FolderBrowserDialog
            With FolderDialog
                .RootFolder = System.Environment.SpecialFolder.Desktop
                .SelectedPath = Me.txtFolder.Text
                .ShowNewFolderButton = False
                If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                    Me.txtFolder.Text = .SelectedPath
                End If
            End With
        End Using

    End Sub

    Private Sub btnFakeFolder_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFakeFolder.Click
        Using FolderDialog As New FolderBrowserDialog
            With FolderDialog
                .RootFolder = System.Environment.SpecialFolder.Desktop
                .SelectedPath = Me.txtFakeFolder.Text
                .ShowNewFolderButton = False
                If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                    Me.txtFakeFolder.Text = .SelectedPath
                End If
            End With
        End Using

    End Sub

    Private Sub btnGroom_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnGroom.Click
        Using FileDialog As New OpenFileDialog
            With FileDialog
                .FileName = Me.txtGroom.Text
                ' The pattern part of the filter comes from SearchList. Browsing starts in the
                ' chosen picture folder.
                .Filter = "画像ファイル|" & SearchList
                .InitialDirectory = Me.txtFolder.Text
                If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                    Me.txtGroom.Text = .FileName
                End If
            End With
        End Using
    End Sub

    Private Sub btnBride_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBride.Click
        Using FileDialog As New OpenFileDialog
            With FileDialog
                .FileName = Me.txtBride.Text
                .Filter = "画像ファイル|" & SearchList
                .InitialDirectory = Me.txtFolder.Text
                If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                    Me.txtBride.Text = .FileName
                End If
            End With
        End Using
    End Sub

    ''' <summary>
    ''' One handler serves both color buttons, and sender tells which button's color to edit.
    ''' </summary>
    Private Sub btnColor_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBackColor.Click, btnButtonColor.Click
        Using ColorDialog As New ColorDialog
            Dim ColorButton As Control

            With ColorDialog
                ColorButton = DirectCast(sender, Button)

                .AllowFullOpen = True
                .Color = ColorButton.BackColor

                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    ColorButton.BackColor = .Color
                    ColorButton.ForeColor = clr_chk(.Color, Color.Black)
                    ' The font preview is re-synced to the background button on every accepted
                    ' color, including when only the button color changed.
                    Me.btnImgNameFont.BackColor = Me.btnBackColor.BackColor
                End If
            End With
        End Using
    End Sub

    Private Sub chkSound_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkSound.CheckedChanged
        Dim SoundEnabled As Boolean

        ' This enables or disables all three sound rows together, so a preview cannot be played
        ' while sound is off.
        SoundEnabled = DirectCast(sender, CheckBox).Checked
        Me.lblShuffleSound.Enabled = SoundEnabled
        Me.cmbShuffleSound.Enabled = SoundEnabled
        Me.btnShuffleSound.Enabled = SoundEnabled
        Me.lblFinishSound.Enabled = SoundEnabled
        Me.cmbFinishSound.Enabled = SoundEnabled
        Me.btnFinishSound.Enabled = SoundEnabled
        Me.lblSlipSound.Enabled = SoundEnabled
        Me.cmbSlipSound.Enabled = SoundEnabled
        Me.btnSlipSound.Enabled = SoundEnabled
    End Sub

    Private Sub btnShuffleSound_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShuffleSound.Click
        ' With nothing selected the click does nothing. Otherwise the path is built from the
        ' executable folder the same way OK builds it.
        If Me.cmbShuffleSound.SelectedItem Is Nothing Then Exit Sub
        PlayDemoSound(System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location) & "\sound\" & Me.cmbShuffleSound.SelectedItem.ToString, Me.btnShuffleSound)
    End Sub

    Private Sub btnFinishSound_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFinishSound.Click
        If Me.cmbFinishSound.SelectedItem Is Nothing Then Exit Sub
        PlayDemoSound(System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location) & "\sound\" & Me.cmbFinishSound.SelectedItem.ToString, Me.btnFinishSound)
    End Sub

    Private Sub btnSlipSound_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSlipSound.Click
        If Me.cmbSlipSound.SelectedItem Is Nothing Then Exit Sub
        PlayDemoSound(System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location) & "\sound\" & Me.cmbSlipSound.SelectedItem.ToString, Me.btnSlipSound)
    End Sub

    ''' <summary>
    ''' This toggles playback. If the alias is playing it is closed; otherwise the file is opened
    ''' and played. The loop then polls the mode every 50 ms and pumps messages so the window keeps
    ''' working, and it ends once the mode is no longer "playing". soundButton shows the stop image
    ''' while playing and the play image afterwards.
    ''' </summary>
    Private Sub PlayDemoSound(ByVal wavFile As String, ByRef soundButton As Button)
        ' The 20-character capacity is passed as the answer buffer size, enough for MCI mode
        ' words. The initial single space means a failed first query cannot read as "playing", so
        ' a new playback starts.
        Dim status As New StringBuilder(" ", 20)

        ' While the polling loop below runs, DoEvents lets a second click re-enter here. That call
        ' sees "playing" and closes the alias. The outer loop's next status query then fails and
        ' leaves its emptied answer empty, so it ends and its Finally closes again.
        mciSendString("status " & aliasName & " mode", status, status.Capacity, IntPtr.Zero)
        If status.ToString = "playing" Then
            mciSendString("close " & aliasName, Nothing, 0, IntPtr.Zero)
            soundButton.Image = My.Resources.play_g
        Else
            soundButton.Image = My.Resources.stop_g
            Try
                ' The file name is quoted so that a path with spaces stays one argument in the MCI
                ' command string.
                mciSendString("open """ & wavFile & """ alias " & aliasName, Nothing, 0, IntPtr.Zero)
                mciSendString("play " & aliasName, Nothing, 0, IntPtr.Zero)
                Do
                    System.Threading.Thread.Sleep(50)
                    Application.DoEvents()
                    status.Length = 0
                    mciSendString("status " & aliasName & " mode", status, status.Capacity, IntPtr.Zero)
                Loop While status.ToString = "playing"
            Catch ex As Exception
                MessageBox.Show(ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                mciSendString("close " & aliasName, Nothing, 0, IntPtr.Zero)
                soundButton.Image = My.Resources.play_g
            End Try
        End If
    End Sub


    Private Sub btnImgNameFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImgNameFont.Click
        ' Holding Shift skips the font dialog and goes straight to the color choice. Cancelling
        ' the font dialog ends the click with nothing changed.
        If (Control.ModifierKeys And System.Windows.Forms.Keys.Shift) <> Keys.Shift Then
            'フォントを設定
            Using FontDialog As New FontDialog
                With FontDialog
                    .ShowColor = False
                    .Font = Me.ImgNameFont
                    If .ShowDialog = Windows.Forms.DialogResult.OK Then
                        Me.ImgNameFont = .Font
                    Else
                        Exit Sub
                    End If
                End With
            End Using
        End If

        Dim r As Windows.Forms.DialogResult

        'フォントの色を設定
        Do
            Using FontColorDialog As New ColorDialog
                With FontColorDialog
                    .AllowFullOpen = True
                    .Color = Me.ImgNameFontColor
                    If .ShowDialog = Windows.Forms.DialogResult.OK Then
                        ' The warning appears whenever clr_chk, given the button background and
                        ' the chosen color, returns anything other than the chosen color.
                        If .Color <> clr_chk(Me.btnImgNameFont.BackColor, .Color) Then
                            r = MessageBox.Show(Me, "指定の色だと背景色との組み合わせで、ファイル名が見にくい恐れがあります。" & vbCrLf & vbCrLf & "このまま指定の色に変更してもよろしいですか？", "カラー設定 確認", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation)
                        Else
                            r = Windows.Forms.DialogResult.Yes
                        End If

                        If r = Windows.Forms.DialogResult.Yes Then
                            Me.ImgNameFontColor = .Color
                            Exit Do
                        ElseIf r = Windows.Forms.DialogResult.Cancel Then
                            Exit Sub
                        End If
                    Else
                        Exit Do
                    End If
                End With
            End Using
        Loop
        ' The preview is redrawn at the same fixed 9 pt used in Load.
        Me.btnImgNameFont.Font = New Font(Me.ImgNameFont.FontFamily, 9, Me.ImgNameFont.Style)
        Me.btnImgNameFont.ForeColor = Me.ImgNameFontColor
    End Sub

    ''' <summary>
    ''' chkStopButton is also bound here, but only chkImgName is read, so toggling the stop button
    ''' just reapplies the same enabled state.
    ''' </summary>
    Private Sub chkImgName_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkImgName.CheckedChanged, chkStopButton.CheckedChanged
        btnImgNameFont.Enabled = chkImgName.Checked
    End Sub
End Class
