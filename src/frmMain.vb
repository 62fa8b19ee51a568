' Runs a picture roulette window. The start button or menu shuffles pictures from pctList at
' random spots and a changing pace, then picks one, shows it with an optional fade or slide, and
' records it. The pick comes from a fresh MyRandom permutation, except when the shown count
' matches the groom or bride position; at the slip position a second draw may replace it. Picture
' and Rect are the shared drawing state: PictureSet loads Picture and Scalling fits Rect, and the
' paint handler, Image_paint, the fade and SlipImage all draw Picture into Rect. Roulette and
' RouletteStop tie the spin loop to clicks and closing, which reach it only through
' Application.DoEvents.
Imports System.IO
Imports System.Media
Imports System.Drawing.Imaging
Public Class frmMain
    ''' <summary>
    ''' Every draw in this form indexes pctList.Items; ListRefresh reloads it from settings and
    ''' ShowRefresh resets its shown state.
    ''' </summary>
    Public pctList As New PictureList

    'showing pict
    Private Picture As Image
    ''' <summary>
    ''' Target rectangle in pctMain coordinates, set by Scalling; every drawing path uses it, and it
    ''' is also where SlipImage brings the new picture to rest.
    ''' </summary>
    Private Rect As Rectangle

    'shuffle 
    Private ShuffleRand As New MyRandom
    Private Const TopOffset As Integer = 2
    Private Const HeightDefault As Integer = 60

    ''' <summary>
    ''' True while btnStart_Click runs a spin; it blocks a second start and makes FormClosing cancel
    ''' the close.
    ''' </summary>
    Private Roulette As Boolean = False
    ''' <summary>
    ''' Set by a second click or a close request; only the stop-button loops read it to end the
    ''' steady spin.
    ''' </summary>
    Private RouletteStop As Boolean = False

    'System
    Private player As SoundPlayer = Nothing


#Region "Form"

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

        AddHandler Me.Resize, AddressOf frmMain_Resize
        ' Resize and Move are wired here instead of with Handles; both handlers save placement
        ' only once the form is created and in normal state.
        AddHandler Me.Move, AddressOf frmMain_Move
    End Sub

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With clsSettings
            ' The saved placement is restored from settings before the list is loaded.
            Me.Location = New Point(.MainLocation.X, .MainLocation.Y)
            Me.Size = New Size(.MainSize.Width, .MainSize.Height)

            ' ListRefresh must run before the MyRandom below is sized from Items.Count.
            pctList.ListRefresh(.PictureFolder, .SubFolder, .GroomPicture, .BridePicture, .GroomNum, .BrideNum, .FakePictureFolder, .Slip)

        End With

        ShuffleRand = New MyRandom(pctList.Items.Count)

        Me.BackColor = Color.FromArgb(clsSettings.BackColor)

        ' Runs after BackColor is set because the Strings button form copies the form's back
        ' colour onto the button.
        Call btnStart_SettingChange()

        lblImgName.Font = clsSettings.ImgNameFont
        lblImgName.ForeColor = clsSettings.ImgNameFontColor
        lblImgName.BackColor = Me.BackColor


        'タイトルバーにタイトルとバージョン情報を付加する
        Dim asm As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly()
        Dim Ver As FileVersionInfo = FileVersionInfo.GetVersionInfo(asm.Location)
        ' Version parts are formatted as hexadecimal with "X", so version 1.12.0 appears as
        ' "v1.C.0".
        Me.Text = My.Application.Info.Title & _
            "  v" & Ver.ProductMajorPart.ToString("X") & "." & _
            Ver.ProductMinorPart.ToString("X") & "." & _
            Ver.ProductBuildPart.ToString("X")

    End Sub

    Private Sub cmnuEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuEnd.Click
        Me.Close()
    End Sub


    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' A close request during a spin is cancelled; in stop-button mode the flag also ends the
        ' steady spin, and the user closes again once the spin is over.
        If Roulette Then
            RouletteStop = True
            e.Cancel = True
        End If


    End Sub

    Private Sub frmMain_Resize(ByVal sender As Object, ByVal e As System.EventArgs)
        '読込後の通常表示の時だけ大きさを記録する(作成中の値で設定を上書きしない)
        If Me.Created AndAlso Me.WindowState = FormWindowState.Normal Then
            clsSettings.MainSize = Me.Size
        End If

        '表示中の写真を新しい大きさに合わせる
        Scalling(Picture, 1, False)
        ' Before this, Scalling re-fits Rect to the new size at full scale and centred, returning
        ' at once when no picture is shown.
        pctMain.Invalidate()
    End Sub

    Private Sub frmMain_Move(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Uses the same guard as the resize handler, so maximised or full-screen positions never
        ' replace the saved normal location.
        If Me.Created AndAlso Me.WindowState = FormWindowState.Normal Then
            clsSettings.MainLocation = Me.Location
        End If
    End Sub

    ''' <summary>スタートボタンに色と形の設定を反映する</summary>
    Private Sub btnStart_SettingChange()
        ' The path is built from the button's current Width and Height, so a resized button needs
        ' this method run again.
        Dim path As New Drawing2D.GraphicsPath
        Dim w As Integer = btnStart.Width
        Dim h As Integer = btnStart.Height

        With btnStart
            '表示中に形を変えると前の形が残るので、一度隠してから描き直させる
            .Visible = False
            .BackColor = Color.FromArgb(clsSettings.ButtonColor)
            .ForeColor = SystemColors.ControlText
            .FlatStyle = FlatStyle.Standard

            Select Case clsSettings.ButtonForm
                Case AppSettings.FormType.Ellipse
                    path.AddEllipse(0, 0, w, h)
                    .Region = New Region(path)
                Case AppSettings.FormType.Heart
                    ' Heart: two arcs in boxes of half the width and half the height form the top
                    ' lobes, the left ending at 0° and the right at 30°; a line to the bottom
                    ' centre and CloseFigure back to the left arc's start make the point.
                    path.AddArc(0, 0, w \ 2, h \ 2, 150, 210)
                    path.AddArc(w \ 2, 0, w \ 2, h \ 2, 180, 210)
                    path.AddLine(path.GetLastPoint, New PointF(w / 2, h))
                    path.CloseFigure()
                    .Region = New Region(path)
                Case AppSettings.FormType.Strings
                    '文字だけを表示する
                    .Region = Nothing
                    .FlatStyle = FlatStyle.Flat
                    .FlatAppearance.BorderSize = 0
                    .BackColor = Me.BackColor
                    .ForeColor = Color.FromArgb(clsSettings.ButtonColor)
                ' Other forms drop any earlier Region so the button returns to a plain rectangle.
                Case Else
                    .Region = Nothing
            End Select
            .Visible = True
        End With
    End Sub


#End Region


#Region "Menu Option"
    Private Sub cmnuOption_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuOption.Click

        Using frm As New frmOption()

            If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then

                ' The notice is informational only; with OK as its sole button, the reload below
                ' always follows.
                If pctList.ShowedCount > 0 Then
                    MessageBox.Show(Me, "表示済みの画像はリセットされます。", "リセット 確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If

                With clsSettings
                    ' Rebuilds the list from the new settings; the shown picture, label and screen
                    ' are then cleared and ShuffleRand is resized to the new count.
                    pctList.ListRefresh(.PictureFolder, .SubFolder, .GroomPicture, .BridePicture, .GroomNum, .BrideNum, .FakePictureFolder, .Slip)

                    Me.BackColor = Color.FromArgb(.BackColor)
                    lblImgName.BackColor = Me.BackColor
                    lblImgName.Font = .ImgNameFont
                    lblImgName.ForeColor = .ImgNameFontColor
                End With

                Call btnStart_SettingChange()

                Picture = Nothing
                lblImgName.Text = Nothing

                ' Drawing straight on the control clears the screen now, and Picture set to
                ' Nothing keeps later Paint events from redrawing the old picture.
                Using g As Graphics = pctMain.CreateGraphics
                    g.Clear(pctMain.BackColor)
                End Using

                ShuffleRand = New MyRandom(pctList.Items.Count)

                If cmnuList.Checked Then
                    ListWindow.Panel_Init()
                End If

            End If

        End Using

    End Sub

    Private Sub cmnuFullScreen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuFullScreen.Click
        ' Full screen is recognised by the missing border; leaving it restores a sizable normal
        ' window, entering it removes the border and then maximises.
        If Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None Then
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable
            Me.WindowState = Windows.Forms.FormWindowState.Normal

            cmnuFullScreen.Text = "フルスクリーン(&F)"
            cmnuFullScreen.Checked = False
        Else
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
            Me.WindowState = Windows.Forms.FormWindowState.Maximized

            cmnuFullScreen.Text = "フルスクリーン中止(&F)"
            cmnuFullScreen.Checked = True

        End If
    End Sub

    Private Sub cmnuList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuList.Click
        ' The list window opens only once something has been shown; while the menu item is
        ' checked, the existing window is brought forward instead.
        If pctList.ShowedCount > 0 Then
            If cmnuList.Checked = False Then
                ListWindow = New frmList

                ' A saved list size and location of all 1s is treated as unset, so the list window
                ' covers the main window instead.
                If clsSettings.ListSize.Width = 1 AndAlso clsSettings.ListSize.Height = 1 AndAlso clsSettings.ListLocation.X = 1 AndAlso clsSettings.ListLocation.Y = 1 Then
                    ListWindow.Location = New Point(Me.Left, Me.Top)
                    ListWindow.Size = New Size(Me.Width, Me.Height)
                Else
                    With clsSettings
                        ListWindow.Location = New Point(.ListLocation.X, .ListLocation.Y)
                        ListWindow.Size = New Size(.ListSize.Width, .ListSize.Height)
                    End With
                End If

                ListWindow.Show()
                cmnuList.Checked = True
            Else
                ListWindow.Select()
            End If
        Else
            MessageBox.Show(Me, "表示された画像はありません", "一覧表示なし")
        End If
    End Sub


#End Region

#Region "Reset"
    Private Sub cmnuReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuReset.Click
        With clsSettings
            ' ListRefresh is not called here, so the list is kept, but the same clearing as after
            ' the options dialog follows.
            pctList.ShowRefresh(.GroomNum, .BrideNum, .Slip)
        End With

        Picture = Nothing
        lblImgName.Text = Nothing

        Using g As Graphics = pctMain.CreateGraphics
            g.Clear(pctMain.BackColor)
        End Using

        ' A new permutation for the shuffle frames, sized to the current list.
        ShuffleRand = New MyRandom(pctList.Items.Count)

        If cmnuList.Checked Then
            ListWindow.Panel_Init()
        End If

    End Sub
#End Region

#Region "Menu Sound"
    Private Sub cmnuMain_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmnuMain.Opening

        ' Mute is shown checked whenever sound is off, re-synced each time the menu opens.
        Me.cmnuMute.Checked = Not clsSettings.Sound

    End Sub

    Private Sub cmnuMute_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuMute.Click
        With cmnuMute
            ' Sound takes the check state before it flips: clicking a checked (muted) item sets
            ' Sound True and then unchecks it.
            clsSettings.Sound = .Checked

            .Checked = Not .Checked
            If .Checked Then
                .Text = "ミュート解除(&M)"
            Else
                .Text = "ミュート(&M)"
            End If
        End With
    End Sub
#End Region

#Region "Start"

    '***************************
    'Start
    '***************************
    Private Sub btnStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStart.Click, cmnuStart.Click

        ' Without the stop-button setting, a click during a spin is ignored; with it, the first
        ' click starts and a second sets RouletteStop and disables the button until Finally
        ' enables it again.
        If Not clsSettings.StopButton Then
            If Roulette Then Return
        Else
            If Roulette Then
                RouletteStop = True
                btnStart.Enabled = False
                Return
            Else
                RouletteStop = False
                Me.btnStart.Text = "STOP"
                ' DoEvents lets the button repaint as STOP before the blocking spin starts.
                Application.DoEvents()
            End If

        End If

        ' Set just before the Try, whose Finally clears it on every exit, including the early
        ' Returns inside it.
        Roulette = True

        lblImgName.Text = ""

        Try
            Dim iCount As Integer
            Dim iCount2 As Integer
            Dim Showed As Boolean
            Dim ShowedItem As Integer
            Dim Rnd As MyRandom
            Dim wait As Integer
            Dim wait_short As Integer
            Dim loop_sound As Boolean


            With pctList
                iCount = .Items.Count
                '空の場合の処理（finallyの動作テストを兼ねる)
                If iCount = 0 Then
                    MessageBox.Show(Me, "表示できる画像がありません。" & vbCrLf & "正しいフォルダを指定してください。", "リストエラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return
                End If


                ' In one-time mode with everything shown, OK runs the reset menu handler and the
                ' spin goes on with the reset list; Cancel ends through the Finally cleanup.
                If clsSettings.OneTime AndAlso _
                    .AllShowed = True Then
                    If MessageBox.Show(Me, "すべての写真を表示しました。" & vbCrLf & vbCrLf & "リセットをして続けますか？", "全て表示済み", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = DialogResult.OK Then
                        Me.cmnuReset.PerformClick()
                    Else
                        Return

                    End If
                End If

                ' A looping shuffle sound starts once here and stops after the spin; otherwise
                ' each frame plays the sound itself.
                loop_sound = clsSettings.ShuffleSoundLoop And clsSettings.Sound

                If loop_sound Then
                    'シャッフルサウンドループ再生
                    Call PlaySound(clsSettings.ShuffleSound, 1)
                End If


                ' wait_short is a sixth of ShuffleSpeed rounded by Convert.ToInt32, and the spin
                ' delays are multiples of it; ShuffleSpeed 60 gives 10 ms.
                wait = clsSettings.ShuffleSpeed

                'シャッフル速度の初期加速に加速比をかける
                wait_short = Convert.ToInt32(wait / 6)

                If Not clsSettings.StopButton Then

                    ' Fixed spin: 20 frames whose delay falls from 20 to 1 times wait_short (200
                    ' down to 10 ms in the example above), so the shuffle speeds up and ends at
                    ' full speed.
                    For iCount2 = 20 To 1 Step -1
                        Call PictShuffle(iCount2 * wait_short, loop_sound)
                    Next

                Else
                    ' Stop-button spin: speeds up from 20 to 8 times wait_short, runs at
                    ' ShuffleSpeed until RouletteStop, then slows down. A completed For leaves
                    ' iCount2 at 7, so with ShuffleSpeed 60 the delays run 200 to 80 ms, a steady
                    ' 60 ms, then 70 to 200 ms.
                    For iCount2 = 20 To 8 Step -1
                        Call PictShuffle(iCount2 * wait_short, loop_sound)

                        If RouletteStop Then Exit For
                    Next

                    ' Each frame pumps messages, which is how the STOP click or a close request
                    ' reaches RouletteStop.
                    While Not RouletteStop
                        Call PictShuffle(wait, loop_sound)

                    End While


                    'スタートボタンが押されたときに速度を元に戻す
                    For iCount2 = iCount2 To 20
                        ' iCount2 keeps its value from the speed-up loop, whether that loop
                        ' finished or exited early.
                        Call PictShuffle(iCount2 * wait_short, loop_sound)

                    Next


                End If

                If loop_sound Then
                    Call StopSound()
                End If

                ' Clears the last shuffle frame before the result appears.
                Using g As Graphics = pctMain.CreateGraphics
                    g.Clear(pctMain.BackColor)
                    Application.DoEvents()
                End Using

                'すでに新郎新婦一覧の画像は表示済み、とか
                ShowedItem = -1
                Showed = False
                'もう一度表示するか新郎新婦一覧の項目があるその数かどうか判定し
                'その場合は新郎等の写真を選択し、もう一度表示するか表示した場合は Showed をtrueに
                If .ShowedCount = .GroomShowIndex Then
                    For ShowedItem = .Items.Count - 1 To 0 Step -1
                        If .Item(ShowedItem).FileName = clsSettings.GroomPicture Then
                            Exit For
                        End If
                    Next
                    If clsSettings.OneTime AndAlso _
                        .Item(ShowedItem).Show Then
                        ShowedItem = -1
                    Else
                        Showed = True
                    End If

                ' The same rule for the bride's position and picture.
                ElseIf .ShowedCount = .BrideShowIndex Then
                    For ShowedItem = .Items.Count - 1 To 0 Step -1
                        If .Item(ShowedItem).FileName = clsSettings.BridePicture Then
                            Exit For
                        End If
                    Next
                    If clsSettings.OneTime AndAlso _
                        .Item(ShowedItem).Show Then
                        ShowedItem = -1
                    Else
                        Showed = True
                    End If
                End If

                '上記で比較をする項目に記録された画像を表示しないの場合 or その項目がない or 上記以外を表示する場合の処理
                Rnd = New MyRandom(iCount)
                ' Draws come from a new permutation, so the first iCount draws visit every index
                ' once; under OneTime shown items are passed over, and Fake items never end the
                ' search. Up to 2*iCount+1 draws are tried, and if none qualifies the last draw
                ' stays.
                If ShowedItem = -1 Then
                    For iCount2 = 0 To iCount * 2
                        ShowedItem = Rnd.NextRand
                        If clsSettings.OneTime AndAlso _
                            .Item(ShowedItem).Show Then
                            '何もしない(上でセットされてる)
                        Else
                            If Not .Item(ShowedItem).Fake Then
                                Exit For
                            End If
                        End If
                    Next

                End If

                If clsSettings.Sound Then
                    'FinishSound
                    Call PlaySound(clsSettings.FinishSound)

                End If


                ' The result is loaded centred at full scale, then either faded in over 10 steps
                ' of 100 ms or painted between two 300 ms pauses.
                Call PictureSet(.Item(ShowedItem).FileName)

                If clsSettings.Effect Then
                    Call FadeInStart(10, 100)

                Else
                    Threading.Thread.Sleep(300)
                    Application.DoEvents()
                    pctMain.Invalidate()
                    Application.DoEvents()
                    Threading.Thread.Sleep(300)

                End If

                '画像が一定数表示された場合、ランダムにその一定数の画像のうちの一つと入替る
                '一定数はTiming
                If clsSettings.Slip > 0 _
                    AndAlso .ShowedCount = .SlipShowIndex Then
                    ' A fixed groom or bride pick is never replaced. Otherwise drawing continues
                    ' on the same Rnd with the same eligibility rules, and the first eligible item
                    ' replaces the result: it slides in with Effect, or else flashes for 300 ms
                    ' and is cleared.
                    If Showed = False Then
                        For iCount2 = 0 To iCount * 2
                            ShowedItem = Rnd.NextRand
                            If clsSettings.OneTime AndAlso _
                                .Item(ShowedItem).Show Then
                                '何もしない(上でセットされてる)
                            Else
                                If Not .Item(ShowedItem).Fake Then
                                    If clsSettings.Sound Then
                                        'SlipSound
                                        Call PlaySound(clsSettings.SlipSound)
                                    End If

                                    If clsSettings.Effect Then
                                        Call SlipImage(.Item(ShowedItem).FileName)

                                    Else
                                        Call PictureSet(.Item(ShowedItem).FileName)
                                        Threading.Thread.Sleep(300)
                                        Application.DoEvents()

                                        Using g As Graphics = pctMain.CreateGraphics
                                            g.Clear(pctMain.BackColor)
                                        End Using

                                        Threading.Thread.Sleep(300)
                                        Application.DoEvents()

                                    End If
                                    Exit For
                                End If
                            End If
                        Next
                    End If
                    '次回の一定数を設定
                    .SlipTimingSet(.ShowedCount + 1, clsSettings.Slip)

                End If

                ' Repaints the final pick at Rect through pctMain_Paint, which also settles the
                ' frames left by the slide or the flash.
                pctMain.Invalidate()

                'ListWindowの記録追加処理
                .ShowedItem = ShowedItem
                ' The label and the list window reflect the final index, after any replacement.
                If clsSettings.ShowName Then
                    Me.lblImgName.Text = Path.GetFileNameWithoutExtension(.Item(ShowedItem).FileName)
                End If
                If cmnuList.Checked Then
                    ListWindow.AddItem()
                End If

            End With

        Catch ex As Exception
            ' Any failure during the spin is shown to the user, and Finally still restores the
            ' button.
            MessageBox.Show(Me, ex.Message, "えらー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Roulette = False
            Me.btnStart.Text = "START"
            Me.btnStart.Enabled = True

        End Try


    End Sub

    ''' <summary>
    ''' Each frame loads the next ShuffleRand index at 90% size and a random spot, then paints it at
    ''' once through CreateGraphics because no message pump runs while the loop is busy. It then
    ''' sleeps StopTime ms and pumps messages.
    ''' </summary>
    Private Sub PictShuffle(ByVal StopTime As Integer, ByVal LoopSound As Boolean)
        Dim Rnd As Integer
        Rnd = ShuffleRand.NextRand

        Call PictureSet(pctList.Item(Rnd).FileName, 0.9, True)
        Call Image_paint()

        ' Without the looping sound, each frame restarts the shuffle sound, since PlaySound stops
        ' the previous player first.
        If clsSettings.Sound Then
            If Not LoopSound Then
                'ShuffleSound
                Call PlaySound(clsSettings.ShuffleSound)
            End If
        End If

        Threading.Thread.Sleep(StopTime)
        Application.DoEvents()


    End Sub

    Private Sub PictureSet(ByVal File As String, Optional ByVal scale As Single = 1, Optional ByVal rand As Boolean = False)
        Try
            ' A missing file leaves Picture and Rect as they were; an unreadable one leaves no
            ' picture, so the one before it is not shown in its place.
            If IO.File.Exists(File) Then
                ' The old image is disposed before it is replaced; an image from FromFile keeps
                ' its file open while it lives.
                If Picture IsNot Nothing Then Picture.Dispose()
                Picture = Image.FromFile(File)
                Scalling(Picture, scale, rand)
            End If
        Catch ex As Exception
            Picture = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Zoom fits the picture by dividing both sides by the larger of its width and height ratios to
    ''' pctMain, then applies scale: 1600x1200 in a 640x400 box has ratios 2.5 and 3 and becomes
    ''' 533x400. Without Zoom it keeps its pixel size. Rect is then centred, which gives negative X
    ''' or Y for a larger picture, or placed at random.
    ''' </summary>
    Private Sub Scalling(ByVal img As Image, ByVal scale As Single, ByVal rand As Boolean)
        If img Is Nothing Then Return
        Dim w, h As Double

        w = img.Width / pctMain.Width
        h = img.Height / pctMain.Height

        If clsSettings.Zoom Then
            If w < h Then
                Rect.Width = CInt((img.Width / h) * scale)
                Rect.Height = CInt((img.Height / h) * scale)

            Else
                Rect.Width = CInt((img.Width / w) * scale)
                Rect.Height = CInt((img.Height / w) * scale)

            End If
        Else
            Rect.Width = img.Width
            Rect.Height = img.Height

        End If

        If rand Then
            Dim r As New Random
            ' Next needs an upper bound of at least 0, so a picture larger than the box starts at
            ' 0. Under Zoom the 0.9 scale leaves a margin: a 4:3 photo in a 640x480 box becomes
            ' 576x432, so X falls in 0..63.
            Rect.X = r.Next(0, Math.Max(0, pctMain.Width - Rect.Width))
            Rect.Y = r.Next(0, Math.Max(0, pctMain.Height - Rect.Height))

        Else
            Rect.X = CInt((pctMain.Width - Rect.Width) / 2)
            Rect.Y = CInt((pctMain.Height - Rect.Height) / 2)
        End If


    End Sub

    ''' <summary>
    ''' Redraws after Invalidate or uncovering paint the current picture into Rect; with Picture set
    ''' to Nothing, only the background shows.
    ''' </summary>
    Private Sub pctMain_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pctMain.Paint
        If Picture IsNot Nothing Then
            e.Graphics.DrawImage(Picture, Rect)
        End If
    End Sub

    ''' <summary>
    ''' Draws immediately instead of waiting for a Paint message, which the busy shuffle loop would
    ''' not process in time.
    ''' </summary>
    Private Sub Image_paint()
        Using g As Graphics = pctMain.CreateGraphics
            If Picture IsNot Nothing Then
                g.DrawImage(Picture, Rect)
            End If

        End Using
    End Sub


    ''' <summary>
    ''' フェードインを開始する
    ''' </summary>
    ''' <param name="Count">Countは、フェードインの段階数</param>
    ''' <param name="Interval">Intervalは、各段階の待ち時間(ミリ秒)</param>
    ''' <remarks></remarks>
    Private Sub FadeInStart(ByVal Count As Integer, ByVal Interval As Integer)
        Dim i As Integer
        Using g As Graphics = Me.pctMain.CreateGraphics
            If Picture IsNot Nothing Then
                ' Each step draws the picture with alpha i/Count, so Count 10 gives 0.1 up to 1.0;
                ' with Interval 100 the fade takes about a second.
                For i = 1 To Count
                    DrawFadedImage(g, Picture, CSng(i / Count))
                    Threading.Thread.Sleep(Interval)
                    Application.DoEvents()
                Next
            End If
        End Using

    End Sub

    ''' <summary>
    ''' フェードアウトを開始する
    ''' </summary>
    ''' <param name="Count">Countは、フェードアウトの段階数</param>
    ''' <param name="Interval">Intervalは、各段階の待ち時間(ミリ秒)</param>
    ''' <remarks></remarks>
    Private Sub FadeOutStart(ByVal Count As Integer, ByVal Interval As Integer)
        Using g As Graphics = Me.pctMain.CreateGraphics
            If Picture IsNot Nothing Then
                For i As Integer = Count To 0 Step -1
                    DrawFadedImage(g, Picture, CSng(i / Count))
                    Threading.Thread.Sleep(Interval)
                Next
            End If
        End Using
    End Sub


    ''' <summary>
    ''' イメージ変換(透明度を設定してイメージ描画)
    ''' </summary>
    ''' <param name="g"></param>
    ''' <param name="img"></param>
    ''' <param name="alpha">透明度(0.0～1.0)</param>
    ''' <remarks></remarks>
    Private Sub DrawFadedImage(ByVal g As Graphics, ByVal img As Image, ByVal alpha As Single)
        'Bitmap作成
        Using bmp As New Bitmap(img)
            'Graphicsオブジェクト作成
            Using gphs As Graphics = Graphics.FromImage(bmp)
                '背景色で塗りつぶす
                gphs.Clear(pctMain.BackColor)

                'ColorMatrixオブジェクトの作成
                Dim cm As New ColorMatrix
                '"alpha"を透明度の要素に代入する
                cm.Matrix00 = 1.0F
                cm.Matrix11 = 1.0F
                cm.Matrix22 = 1.0F
                ' Only the alpha scale changes; red, green and blue and the last diagonal entry
                ' stay at 1, so colours are unchanged.
                cm.Matrix33 = alpha
                cm.Matrix44 = 1.0F

                'ImageAttributesオブジェクト作成し、ColorMatrixを割り当てる
                Dim ia As New ImageAttributes
                ia.SetColorMatrix(cm)

                '透明度を指定して描画する
                gphs.DrawImage(img, New Rectangle(0, 0, img.Width, img.Height), 0, 0, img.Width, img.Height, GraphicsUnit.Pixel, ia)
                ' The bitmap holds the picture blended over the background colour, so each step
                ' starts again from the background instead of stacking on the step before; it is
                ' drawn scaled into Rect.
                g.DrawImage(bmp, Rect)


            End Using
        End Using


    End Sub

    ''' <summary>
    ''' 写真をスライドして表示する
    ''' </summary>
    ''' <param name="NewPictureName">次の写真</param>
    ''' <remarks></remarks>
    Private Sub SlipImage(ByVal NewPictureName As String)
        ' With no current picture nothing slides: the new one is only loaded, and the Invalidate
        ' after the slip paints it.
        If Picture Is Nothing Then
            Call PictureSet(NewPictureName)
            Return
        End If


        ' SlipRect starts where the current picture sits. The first loop drops it by 10, 20, 30 px
        ' and so on per frame, painting the background above it, until its top passes the bottom
        ' of the box; after k frames it has moved 5k(k+1) px and Gain is k+1.
        Dim SlipRect As Rectangle = Rect
        Dim Gain As Integer = 1
        Dim Brush As New SolidBrush(Me.BackColor)
        Dim Rand As New Random
        ' Next(3) returns 0, 1 or 2, choosing an entry from below, from above or from the right.
        Dim r As Integer = Rand.Next(3)

        'このペイントが番組時効でMainFrmが表示されて最初になるようにする
        Application.DoEvents()

        Using g As Graphics = pctMain.CreateGraphics

            Do
                SlipRect.Y += (10 * Gain)
                Gain += 1

                g.DrawImage(Picture, SlipRect)

                '余白を余計に塗りつぶす(終わらない場合には画像と余白の境に影が残る)
                g.FillRectangle(Brush, 0, 0, pctMain.Width, SlipRect.Y)

                Threading.Thread.Sleep(10)
                Application.DoEvents()

            Loop While SlipRect.Y < pctMain.Height

            ' The new picture's Rect becomes the resting place, and SlipRect starts from it.
            Call PictureSet(NewPictureName)
            SlipRect = Rect

            ' For entry from the right, Gain is the ceiling of the root of 5G(G+1) = width -
            ' Rect.X, the fewest steps whose offset reaches the right edge: width 640 and X 100
            ' need 540 px, giving Gain 10 and a 550 px start. Vertical entries keep the Gain left
            ' by the drop, whose offset is at least the old picture's fall.
            Select Case r
                Case 2
                    Gain = -Int(-(-5 + Math.Sqrt(5 * 5 - 20 * (Rect.X - pctMain.Width))) / 10)
                Case 3
                    Gain = -Int(-(-5 + Math.Sqrt(5 * 5 - 20 * (0 - Rect.X - Rect.Width))) / 10)
            End Select

            ' The offset 5G(G+1) shrinks as Gain falls, reaching 0 at Gain 0 and -1, then 10 and
            ' 30 px at -2 and -3, where the loop ends; each frame fills the strip the picture has
            ' just left with the background.
            Do
                Select Case r
                    Case 0
                        SlipRect.Y = 5 * Math.Pow(Gain, 2) + 5 * Gain + Rect.Y

                        If SlipRect.Bottom < pctMain.Height Then
                            g.FillRectangle(Brush, SlipRect.X, SlipRect.Bottom, SlipRect.Width, pctMain.Height - SlipRect.Bottom)
                        End If


                    Case 1
                        SlipRect.Y = -(5 * Math.Pow(Gain, 2) + 5 * Gain) + Rect.Y

                        If SlipRect.Top > 0 Then
                            g.FillRectangle(Brush, SlipRect.X, 0, SlipRect.Width, SlipRect.Top)
                        End If

                    Case 2
                        SlipRect.X = 5 * Math.Pow(Gain, 2) + 5 * Gain + Rect.X
                        If SlipRect.Right < pctMain.Width Then
                            g.FillRectangle(Brush, SlipRect.Right, SlipRect.Y, pctMain.Width - SlipRect.Right, SlipRect.Height)
                        End If

                    Case Else
                        SlipRect.X = -(5 * Math.Pow(Gain, 2) + 5 * Gain) + Rect.X
                        If SlipRect.X > 0 Then
                            g.FillRectangle(Brush, 0, SlipRect.Y, SlipRect.X, SlipRect.Height)
                        End If


                End Select

                ' Checked again because a failed load in PictureSet leaves Picture as Nothing.
                If Picture IsNot Nothing Then g.DrawImage(Picture, SlipRect)


                Gain -= 1

                Threading.Thread.Sleep(10)
                Application.DoEvents()
            Loop While Gain >= -3

        End Using
        Brush.Dispose()

    End Sub

#End Region

#Region " サウンド "


    ''' <summary>サウンドを再生する（非同期）</summary>
    ''' <param name="waveFile">再生するwaveファイルパス</param>
    Private Sub PlaySound(ByVal waveFile As String, Optional ByVal style As Integer = 0)

        ' 再生するファイルの有無確認
        If IO.File.Exists(waveFile) = False Then
            ' A missing file returns before StopSound, so any sound already playing carries on.
            Exit Sub
        End If

        ' 再生済みの場合の停止処理
        If player IsNot Nothing Then Call StopSound()

        ' 再生処理
        player = New SoundPlayer(waveFile)
        ' Style 0 plays in the background, 1 loops until StopSound, 2 blocks until done; other
        ' values create the player but play nothing.
        Select Case style
            Case 0 ' 通常（非同期）
                player.Play()
            Case 1 ' ループ
                player.PlayLooping()
            Case 2 ' 同期
                player.PlaySync()
        End Select

    End Sub

    ''' <summary>サウンドを停止する</summary>
    Private Sub StopSound()

        ' Stops and releases the player so the next PlaySound begins with none; with nothing
        ' playing it does nothing.
        If player Is Nothing = False Then

            ' 停止
            player.Stop()
            player.Dispose()
            player = Nothing

        End If

    End Sub

#End Region

    ''' <summary>
    ''' Hands out indexes 0 to count-1 in random order with no repeat within a pass, and reshuffles
    ''' after every count draws.
    ''' </summary>
    Public Class MyRandom
        Private Val() As Integer

        Public Sub New()
            ' The parameterless form builds a one-item permutation, which always returns 0.
            Me.New(1)

        End Sub


        Public Sub New(ByVal count As Integer)

            ValCount = count
            ' ValCount is set before Init because Init reads it; a count of 0 leaves Val empty.
            ReDim Val(count - 1)
            Init()

        End Sub

        Private Sub Init()
            Dim max As Integer = ValCount - 1
            Dim aVal(max) As Integer
            For i As Integer = 0 To max
                aVal(i) = i

            Next

            ' Shuffles by removal: each step picks one of the c remaining values, copies it out
            ' and shifts the rest left to close the gap. For count 3 with picks 1, 1, 0, the list
            ' [0,1,2] gives 1, then [0,2] gives 2, then [0] gives 0, so Val is 1,2,0.
            Dim r As New Random
            Dim n As Integer

            Dim c As Integer = max + 1
            For i As Integer = 0 To max
                n = r.Next(c)
                Val(i) = aVal(n)
                For ii As Integer = n To c - 2
                    aVal(ii) = aVal(ii + 1)
                Next

                c -= 1
            Next

            Me.Index = 0

        End Sub

        Private ValCount As Integer
        Private Index As Integer
        Public ReadOnly Property NextRand() As Integer
            Get
                ' Returns the current slot and advances; after the last slot a new permutation
                ' replaces Val, so every index appears once in each block of ValCount draws.
                Dim value As Integer = Val(Index)

                Index += 1
                If Index = ValCount Then

                    Init()

                End If

                Return value

            End Get

        End Property

    End Class

    Private Sub cmnuMainListClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuMainListClose.Click
        ListWindow.Close()
    End Sub
End Class
