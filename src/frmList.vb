''' <summary>
''' Shows the main form's picture list as a grid of flat buttons, each with a thumbnail and
''' optionally its file name, and enlarges a chosen entry in an overlay panel. Panel_Init builds one
''' button per entry in frmMain.pctList and AddItem appends one. Once PanelInit is set, Panel_Move
''' lays the buttons out again on every resize, taking the grid shape from ColumnRowSet and placing
''' the highest index at the top left. Clicking a button, or typing its number, loads the file into
''' GiftImage and ImageRect, which Image_Paint, Image_Clear and pictGift_Paint all draw from. Window
''' size, position and the topmost choice are written to clsSettings as they change.
''' </summary>
Public Class frmList
    ''' <summary>
    ''' Button i stands for pctList.ShowedList(i); its Name is "btnPanel" followed by i, and the
    ''' click and key handlers read i back with Substring(8), the length of that prefix.
    ''' </summary>
    Dim btnPanels() As Button

    ''' <summary>
    ''' Resize events that arrive before Panel_Init has created the buttons skip the layout, because
    ''' Panel_Move indexes btnPanels.
    ''' </summary>
    Dim PanelInit As Boolean = False

    'パネル数
    Dim ListCount As Integer

    '表示列数
    Dim ListColumn As Integer

    '表示行数
    Dim ListRow As Integer

    ''' <summary>
    ''' Copied from clsSettings in Panel_Init, so new buttons and the hover reset keep using these
    ''' values until Panel_Init runs again.
    ''' </summary>
    Dim ImgNameColor As Color
    Dim ImgNameFont As Font

    ''' <summary>
    ''' Full image of the last clicked entry, or Nothing when the file is missing or fails to load;
    ''' pictGift_Paint then draws only the name.
    ''' </summary>
    Dim GiftImage As Image
    ''' <summary>
    ''' Fitted, centred area inside pictGift where GiftImage is drawn, recomputed by the
    ''' one-argument Scalling whenever pictGift's size changes.
    ''' </summary>
    Dim ImageRect As Rectangle
    ''' <summary>
    ''' Kept empty during the zoom animation, so a paint in that time draws no name.
    ''' </summary>
    Dim GiftName As String

    ''' <summary>
    ''' Zero means no number is being typed; otherwise it holds the Environment.TickCount deadline
    ''' after which the typed number is applied.
    ''' </summary>
    Dim KeyWaitTime As Integer
    Const KeyDelayTime As Integer = 1000

    Public Sub New()
        InitializeComponent()

        ' Attached only after InitializeComponent, so size and position changes made by the
        ' designer code are not written to the settings.
        AddHandler Me.Resize, AddressOf frmList_Resize
        AddHandler Me.Move, AddressOf frmList_Move
    End Sub

    Private Sub frmList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Panel_Init()

        If clsSettings.ListTopMost Then
            ' Runs the toggle handler, so Owner and the stored setting are set exactly as if the
            ' user had chosen the menu item.
            cmnuListZorder.PerformClick()
        End If

        Me.Text = "一覧表示"
    End Sub

    Private Sub frmList_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Keeps the main form's menu check in line with whether this window is open.
        frmMain.cmnuList.Checked = False
    End Sub

    Private Sub frmList_Resize(ByVal sender As Object, ByVal e As System.EventArgs)
        '通常表示の時だけ大きさを記録する
        If Me.WindowState = FormWindowState.Normal Then
            clsSettings.ListSize = Me.Size
        End If

        'パネル作成後ならパネルを並べ直す
        If PanelInit Then
            Panel_Move()
        End If
    End Sub

    Private Sub frmList_Move(ByVal sender As Object, ByVal e As System.EventArgs)
        If Me.WindowState = FormWindowState.Normal Then
            clsSettings.ListLocation = Me.Location
        End If
    End Sub

    ''' <summary>
    ''' Can be called again to rebuild everything from the current settings and list; the old
    ''' buttons are disposed first, which also takes them off pnlMain.
    ''' </summary>
    Public Sub Panel_Init()
        Me.BackColor = Color.FromArgb(clsSettings.BackColor)
        pictGift.BackColor = Me.BackColor

        With txtNumber
            .BackColor = Me.BackColor
            .ForeColor = clr_chk(.BackColor, .ForeColor)
        End With

        ImgNameColor = clsSettings.ImgNameFontColor
        ImgNameFont = clsSettings.ImgNameFont

        ListCount = frmMain.pctList.ShowedCount

        If btnPanels IsNot Nothing Then
            For Each btn As Button In btnPanels
                btn.Dispose()
            Next
        End If

        ' With ShowedCount 0 this gives an empty array, and Panel_Move then stops right after
        ' choosing a 1 by 1 grid.
        ReDim btnPanels(ListCount - 1)

        ' Layout is suspended while the buttons are added, and ResumeLayout(False) skips an extra
        ' layout pass because Panel_Move places the buttons itself.
        Me.SuspendLayout()

        For i As Integer = 0 To btnPanels.Length - 1
            AddButton(i)
        Next

        pnlMain.Controls.AddRange(btnPanels)

        ' Set before Panel_Move so that later resizes also relayout the panels.
        PanelInit = True

        Panel_Move()

        Me.ResumeLayout(False)
    End Sub

    ''' <summary>
    ''' Appends one button at the end of the array without recreating the others, then lays out the
    ''' whole grid again, which reloads every thumbnail from disk.
    ''' </summary>
    Public Sub AddItem()
        ListCount += 1

        ReDim Preserve btnPanels(ListCount - 1)

        Me.SuspendLayout()

        AddButton(ListCount - 1)

        pnlMain.Controls.AddRange(btnPanels)

        Panel_Move()

        Me.ResumeLayout(False)
    End Sub

    ''' <summary>
    ''' Builds a single button for slot index; the caller adds it to pnlMain, and Panel_Move gives
    ''' it its size, image and font.
    ''' </summary>
    Private Sub AddButton(ByVal index As Integer)
        btnPanels(index) = New Button()

        With btnPanels(index)
            .Name = "btnPanel" & index.ToString()
            .FlatStyle = System.Windows.Forms.FlatStyle.Flat
            .TabStop = False
            .BackColor = Me.BackColor
            .ForeColor = ImgNameColor
            .TextAlign = ContentAlignment.BottomCenter

            .Enabled = True

            AddHandler .Click, AddressOf btnPanels_Click
            AddHandler .PreviewKeyDown, AddressOf btnPanels_PreviewKeyDown
            AddHandler .MouseHover, AddressOf btnPanels_MouseHover
            AddHandler .MouseLeave, AddressOf btnPanels_MouseLeave
        End With
    End Sub

    'パネルを移動させます。
    Private Sub Panel_Move()
        Dim TempWidth As Integer
        Dim TempHeight As Integer

        Dim PaneTopMargin As Integer
        Dim PaneLeftMargin As Integer

        Dim Count As Integer

        Dim ListIndex As Integer

        Dim tempFileName As String
        Dim tempImage As Image

        'カウンターセット
        Dim i As Integer
        Dim j As Integer

        Dim FontSize As Single


        ' The grid shape has to be known before sizes can be computed, even when there are no
        ' panels.
        Call ColumnRowSet(ListCount)

        'パネルがない場合は終了
        If ListCount <= 0 Then
            Exit Sub
        End If

        'サイズ計算
        TempWidth = Convert.ToInt32((pnlMain.Width - 20) / ListColumn - 10)
        TempHeight = Convert.ToInt32((pnlMain.Height - 20) / ListRow - 10)

        'カウント初期化
        PaneTopMargin = 15

        ' Number of digits in the button count, so the label font leaves room for the longest
        ' number; 12 buttons give 2 digits, and a 190 px tile starts at 190 * 0.5 / 2 = 47.5 pt,
        ' capped at half the tile height.
        Count = btnPanels.Length.ToString.Length
        FontSize = Convert.ToSingle((TempWidth * 0.5) / (Count))
        If TempHeight * 0.5F < FontSize Then FontSize = TempHeight * 0.5F

        ' A Font needs a positive size, and a very small window can make the tile width or height
        ' negative.
        If FontSize <= 0 Then FontSize = 0.1F

        '処理開始
        ListIndex = ListCount - 1

        Me.SuspendLayout()

        For j = 0 To ListRow - 1
            PaneLeftMargin = 15

            For i = 0 To ListColumn - 1
                With btnPanels(ListIndex)
                    .Size = New Size(TempWidth, TempHeight)
                    .Location = New Point(PaneLeftMargin, PaneTopMargin)

                    .Font = New Font(ImgNameFont.FontFamily, FontSize, ImgNameFont.Style)

                    tempFileName = frmMain.pctList(frmMain.pctList.ShowedList(ListIndex)).FileName

                    ' For a missing file the button keeps whatever image and text it had before.
                    If IO.File.Exists(tempFileName) Then
                        tempImage = Image.FromFile(tempFileName)
                        ' The button keeps a fitted Bitmap copy, and the loaded source image is
                        ' disposed at once, which lets go of the file it was read from.
                        .Image = New Bitmap(tempImage, Scalling(tempImage, New Size(.Width, .Height)))
                        tempImage.Dispose()

                        If clsSettings.ShowName Then
                            .Text = IO.Path.GetFileNameWithoutExtension(tempFileName)
                        End If
                    End If

                    Call FontSizeMente(.Text, .Font, btnPanels(ListIndex))
                End With

                ListIndex -= 1

                ' Leaves both loops once every button has a place, so the last row can be only
                ' partly filled.
                If ListIndex < 0 Then
                    Exit For
                End If

                PaneLeftMargin += (TempWidth + 10)
            Next

            If ListIndex < 0 Then
                Exit For
            End If

            PaneTopMargin += (TempHeight + 10)
        Next

        Me.ResumeLayout(False)
    End Sub


    'jカラム、iローに変換
    Private Sub ColumnRowSet(ByVal Count As Integer)
        Dim AspectRatio As Single
        Dim i As Integer

        Dim col As Integer
        Dim row As Integer

        ' Uses the whole form's proportions rather than pnlMain's, so wide windows get more
        ' columns and tall windows more rows.
        AspectRatio = Convert.ToSingle(Me.Width / Me.Height)

        Select Case Count
            Case 0, 1
                ListColumn = 1
                ListRow = 1
            Case 2
                If AspectRatio > 1 Then
                    ListColumn = 2
                    ListRow = 1
                Else
                    ListColumn = 1
                    ListRow = 2
                End If
            Case 3
                If AspectRatio > 1 Then
                    ListColumn = 3
                    ListRow = 1
                Else
                    ListColumn = 1
                    ListRow = 3
                End If
            Case 4
                ListColumn = 2
                ListRow = 2
            Case 5, 6
                If AspectRatio > 1 Then
                    ListColumn = 3
                    ListRow = 2
                Else
                    ListColumn = 2
                    ListRow = 3
                End If
            Case 7, 8
                If AspectRatio > 1 Then
                    ListColumn = 4
                    ListRow = 2
                Else
                    ListColumn = 2
                    ListRow = 4
                End If
            Case 9
                ListColumn = 3
                ListRow = 3
            ' Starts from the aspect ratio and adds a column, then a row, in turn until the grid
            ' holds Count; for 12 items on a 1000 by 500 form this goes 2x1, 3x1, 3x2, 4x2, 4x3
            ' and stops at 4 columns by 3 rows.
            Case Else

                If AspectRatio > 1 Then
                    col = Convert.ToInt32(AspectRatio)
                    row = 1
                Else
                    AspectRatio = 1 / AspectRatio
                    col = 1
                    row = Convert.ToInt32(AspectRatio)
                End If

                For i = 0 To Count
                    If Count <= col * row Then Exit For
                    col += 1
                    If Count <= col * row Then Exit For
                    row += 1
                Next

                ListColumn = col
                ListRow = row
        End Select
    End Sub

    'フォントサイズ調整
    Private Sub FontSizeMente(ByVal text As String, ByRef font As Font, ByVal btn As Button)
        ' Shrinks the font in 0.5 pt steps until the text fits the button with 20 px to spare on
        ' each axis, or the size is down to 0.5 pt. Because the caller passes a Font property
        ' ByRef, VB writes the shrunk font back to that property on return.
        Do
            Dim ftSize As SizeF
            Using gr As Graphics = btn.CreateGraphics
                ftSize = gr.MeasureString(text, font)
            End Using

            If (ftSize.Width < btn.Width - 20 AndAlso ftSize.Height < btn.Height - 20) OrElse font.Size <= 0.5F Then Exit Do

            font = New Font(font.FontFamily, font.Size - 0.5F, font.Style)
        Loop
    End Sub


    'パネルクリック時に呼ばれます
    Private Sub btnPanels_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim btn As Button
        Dim btnIndex As Integer

        Dim fileName As String

        Dim gr As Graphics

        Dim i As Integer

        btn = CType(sender, Button)
        ' The button name's digits give its list slot, which is mapped through ShowedList to the
        ' file it shows.
        btnIndex = Convert.ToInt32(btn.Name.Substring(8))
        fileName = frmMain.pctList(frmMain.pctList.ShowedList(btnIndex)).FileName

        gr = pictGift.CreateGraphics
        gr.Clear(pictGift.BackColor)
        gr.Dispose()

        ' The overlay starts exactly over the clicked button, so the zoom appears to grow out of
        ' it.
        pnlGift.Size = btn.Size
        pnlGift.Location = btn.Location

        Call Image_Set(fileName)
        GiftName = ""

        If clsSettings.Effect Then
            pnlGift.Visible = True
            For i = 0 To 10
                ' Step i moves the overlay 10 percent of the way toward the top left and full
                ' size; with btn.Top 200 and i = 5 the top is 100, and with pnlMain 800 wide and a
                ' 190 px button the width is 610 / 10 * 5 + 190 = 495.
                pnlGift.Top = Convert.ToInt32((btn.Top * (1 - (i / 10))))
                pnlGift.Left = Convert.ToInt32((btn.Left * (1 - (i / 10))))
                pnlGift.Width = Convert.ToInt32((pnlMain.Width - btn.Width) / 10 * i + btn.Width)
                pnlGift.Height = Convert.ToInt32((pnlMain.Height - btn.Height) / 10 * i + btn.Height)

                ' pictGift's size changes on each step, so ImageRect is fitted again before
                ' drawing, and Image_Clear wipes the strips around the image that hold parts of
                ' the previous frame.
                Call Scalling(GiftImage)

                Call Image_Paint()
                Call Image_Clear()
            Next
        Else
            pnlGift.Top = 0
            pnlGift.Left = 0
            pnlGift.Width = pnlMain.Width
            pnlGift.Height = pnlMain.Height

            Call Scalling(GiftImage)
            Call Image_Paint()

            pnlGift.Visible = True
        End If

        GiftName = IO.Path.GetFileNameWithoutExtension(fileName)

        If GiftImage IsNot Nothing Then
            btn.BackColor = Me.BackColor
            ' The button's thumbnail and caption are replaced by the clicked file's, even when
            ' ShowName is off, and resetting BackColor removes the hover highlight.
            btn.Image = New Bitmap(GiftImage, Scalling(GiftImage, New Size(btn.Width, btn.Height)))
        End If
        btn.Text = GiftName
        Call FontSizeMente(btn.Text, btn.Font, btn)
    End Sub

    Private Sub pictGift_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pictGift.Paint
        Dim fnt As Font = New Font(ImgNameFont.FontFamily, 80, ImgNameFont.Style)
        Dim sf As StringFormat
        Dim rc As Rectangle

        ' Starts at 80 pt and shrinks in the same way as FontSizeMente, down to 0.5 pt at least.
        ' With no image the name is drawn at twice that size in the middle, otherwise along the
        ' bottom over the image.
        Do
            Dim ftSize As SizeF = e.Graphics.MeasureString(GiftName, fnt)

            If (ftSize.Width < pictGift.Width - 20 AndAlso ftSize.Height < pictGift.Height - 20) OrElse fnt.Size <= 0.5F Then Exit Do

            fnt = New Font(fnt.FontFamily, fnt.Size - 0.5F, fnt.Style)
        Loop

        sf = New StringFormat

        If GiftImage IsNot Nothing Then
            e.Graphics.DrawImage(GiftImage, ImageRect)
            sf.LineAlignment = StringAlignment.Far
        Else
            fnt = New Font(fnt.Name, fnt.Size * 2, fnt.Style)
            sf.LineAlignment = StringAlignment.Center
        End If

        ' The name is laid out inside a 30 px margin, and EllipsisCharacter shortens names that
        ' still do not fit at 0.5 pt.
        rc = New Rectangle(30, 30, pictGift.Width - 60, pictGift.Height - 60)
        sf.Alignment = StringAlignment.Center
        sf.Trimming = StringTrimming.EllipsisCharacter

        Dim gp As New Drawing2D.GraphicsPath

        ' Drawn as a path so that the letters can be both filled and outlined.
        gp.AddString(GiftName, fnt.FontFamily, fnt.Style, fnt.Size, rc, sf)

        e.Graphics.FillPath(New SolidBrush(ImgNameColor), gp)
        e.Graphics.DrawPath(New Pen(clr_chk(ImgNameColor, ImgNameColor)), gp)
    End Sub

    Private Sub pictGift_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pictGift.Click
        pnlGift.Visible = False
    End Sub

    ''' <summary>
    ''' Draws straight onto pictGift outside any Paint event, so the result lasts only until the
    ''' control next repaints.
    ''' </summary>
    Private Sub Image_Paint()
        Using gr As Graphics = pictGift.CreateGraphics
            If GiftImage IsNot Nothing Then
                gr.DrawImage(GiftImage, ImageRect)
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Fills the strips to the left of, above, right of and below ImageRect with the background
    ''' colour, leaving the image itself in place.
    ''' </summary>
    Private Sub Image_Clear()
        Using gr As Graphics = pictGift.CreateGraphics
            Using br As SolidBrush = New SolidBrush(pictGift.BackColor)
                If ImageRect.Left > 0 Then gr.FillRectangle(br, 0, 0, ImageRect.Left, pictGift.Height)
                If ImageRect.Top > 0 Then gr.FillRectangle(br, 0, 0, pictGift.Width, ImageRect.Top)
                If ImageRect.Right < pictGift.Right Then gr.FillRectangle(br, ImageRect.Right, 0, pictGift.Right - ImageRect.Right, pictGift.Height)
                If ImageRect.Bottom < pictGift.Bottom Then gr.FillRectangle(br, 0, ImageRect.Bottom, pictGift.Width, pictGift.Bottom - ImageRect.Bottom)
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Disposes the previous image before loading the next one; a missing file or any load
    ''' exception leaves GiftImage as Nothing.
    ''' </summary>
    Private Sub Image_Set(ByVal File As String)
        Try
            If GiftImage IsNot Nothing Then GiftImage.Dispose()
            If IO.File.Exists(File) Then
                GiftImage = Image.FromFile(File)
                Call Scalling(GiftImage)
            Else
                GiftImage = Nothing
            End If
        Catch ex As Exception
            GiftImage = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Fits the image into pictGift keeping its aspect ratio by dividing by the larger of the two
    ''' ratios, then centres it; a 1600x900 image in an 800x600 pictGift gives ratios 2 and 1.5, so
    ''' 800x450 at X 0, Y 75.
    ''' </summary>
    Private Sub Scalling(ByVal img As Image)
        Dim ratioX As Double
        Dim ratioY As Double

        If img Is Nothing Then Exit Sub

        ratioX = img.Width / pictGift.Width
        ratioY = img.Height / pictGift.Height

        If ratioX < ratioY Then
            ImageRect.Width = Convert.ToInt32(img.Width / ratioY)
            ImageRect.Height = Convert.ToInt32(img.Height / ratioY)
        Else
            ImageRect.Width = Convert.ToInt32(img.Width / ratioX)
            ImageRect.Height = Convert.ToInt32(img.Height / ratioX)
        End If

        ImageRect.X = Convert.ToInt32((pictGift.Width - ImageRect.Width) / 2)
        ImageRect.Y = Convert.ToInt32((pictGift.Height - ImageRect.Height) / 2)
    End Sub

    ''' <summary>
    ''' Same fitting rule against an arbitrary size, returning the result instead of storing it;
    ''' with no image the size passed in is returned unchanged.
    ''' </summary>
    Private Function Scalling(ByVal img As Image, ByVal baseSize As Size) As Size
        Dim ratioX As Double
        Dim ratioY As Double

        Dim NewSize As Size

        If img Is Nothing Then Return baseSize

        ratioX = img.Width / baseSize.Width
        ratioY = img.Height / baseSize.Height

        If ratioX < ratioY Then
            NewSize = New Size(Convert.ToInt32(img.Width / ratioY), Convert.ToInt32(img.Height / ratioY))
        Else
            NewSize = New Size(Convert.ToInt32(img.Width / ratioX), Convert.ToInt32(img.Height / ratioX))
        End If

        ' A bitmap needs at least one pixel each way, also for a tile too small to show the image.
        Return New Size(Math.Max(NewSize.Width, 1), Math.Max(NewSize.Height, 1))
    End Function

    Private Sub btnPanels_PreviewKeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs)
        Dim Idx As Integer
        Dim ColRowCount As Integer

        'インデックス取得
        Idx = Convert.ToInt32(CType(sender, Button).Name.Substring(8))

        'リストサイズ
        ColRowCount = ListColumn * ListRow

        ' Because the indices run backwards in the grid, Up adds a column's worth, Down subtracts
        ' it, Right subtracts 1 and Left adds 1; each wraps by the full cell count and repeats
        ' while it lands beyond the last button, e.g. with 12 buttons in 4 columns Down from 1
        ' gives 1 - 4 + 12 = 9.
        If e.KeyCode = Keys.Up Then
            'Up Pressed
            Do
                Idx += ListColumn
                If Idx >= ColRowCount Then
                    Idx -= ColRowCount
                End If
            Loop While Idx >= ListCount OrElse Idx < 0
            btnPanels(Idx).Focus()
            e.IsInputKey = True

        ElseIf e.KeyCode = Keys.Down Then
            'Down Pressed
            Do
                Idx -= ListColumn

                If Idx < 0 Then
                    Idx += ColRowCount
                End If
            Loop While Idx >= ListCount

            btnPanels(Idx).Focus()
            e.IsInputKey = True

        ElseIf e.KeyCode = Keys.Right Then
            'Right Pressed
            Idx -= 1

            If Idx < 0 Then
                Idx = ListCount - 1
            End If

            btnPanels(Idx).Focus()
            e.IsInputKey = True

        ElseIf e.KeyCode = Keys.Left Then
            'Left Pressed
            Idx += 1

            If Idx = ListCount Then
                Idx = 0
            End If

            btnPanels(Idx).Focus()
            e.IsInputKey = True

        ElseIf e.KeyCode = Keys.Escape Then
            'Esc Pressed
            pnlGift.Visible = False

        ElseIf e.KeyCode = Keys.Enter Then
            'Enter Pressed
            If pnlGift.Visible Then
                pnlGift.Visible = False
                e.IsInputKey = True
            ElseIf txtNumber.Enabled Then
                Call PanelNumberEnter()
                e.IsInputKey = True
            End If

        ElseIf e.KeyCode >= Keys.D0 AndAlso e.KeyCode <= Keys.D9 Then
            '数字キーが押された時
            If pnlGift.Visible = False Then
                ' Keys.D0 to Keys.D9 have the same codes as the characters 0 to 9, so Chr gives
                ' the typed digit.
                txtNumber.Text = txtNumber.Text & Chr(e.KeyCode)

                ' Only the first digit enters the wait loop; DoEvents lets further key presses
                ' arrive during it, and each one moves the deadline 1000 ms ahead, so digits typed
                ' close together form one number.
                If KeyWaitTime = 0 Then
                    'ウェイトタイム設定
                    KeyWaitTime = Environment.TickCount + KeyDelayTime

                    'テキストボックスを有効に
                    txtNumber.Visible = True
                    txtNumber.Enabled = True

                    Do
                        Application.DoEvents()
                        Threading.Thread.Sleep(10)
                    Loop While KeyWaitTime <> 0 AndAlso KeyWaitTime >= Environment.TickCount
                    Call PanelNumberEnter()
                Else
                    KeyWaitTime = Environment.TickCount + KeyDelayTime
                End If
            End If

            e.IsInputKey = True
        End If
    End Sub

    'テキストボックスに入ってる文字からパネルをクリックさせます。
    Private Sub PanelNumberEnter()
        Dim TempNumber As Integer

        With txtNumber
            'リストクリック
            If IsNumeric(.Text) Then
                TempNumber = Convert.ToInt32(.Text)

                If TempNumber > 0 AndAlso TempNumber <= btnPanels.Length Then
                    btnPanels(TempNumber - 1).PerformClick()
                End If
            End If

            .Text = ""
            .Enabled = False
            .Visible = False

            KeyWaitTime = 0
        End With
    End Sub

    'マウスカーソルがボタンに乗った時 
    Private Sub btnPanels_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs)
        With CType(sender, Button)
            ' Highlight colours are taken from the form background and the name colour while the
            ' pointer rests on a button; MouseLeave puts the plain colours back.
            .BackColor = clr_chk(Me.BackColor, Me.BackColor)
            .ForeColor = clr_chk(.BackColor, ImgNameColor)
        End With
    End Sub

    'マウスカーソルがボタンから離れた時 
    Private Sub btnPanels_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs)
        With CType(sender, Button)
            .BackColor = Me.BackColor
            .ForeColor = ImgNameColor
        End With
    End Sub

    ''' <summary>
    ''' Staying in front is done by making this form owned by frmMain, so it stays above the main
    ''' form only, not above every window.
    ''' </summary>
    Private Sub cmnuListZorder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuListZorder.Click
        With cmnuListZorder
            If .Checked Then
                'チェックされてたら常に最前面からはずす
                .Text = "常に最前面にする(&Z)"
                .Checked = False
                Me.Owner = Nothing

                clsSettings.ListTopMost = False
            Else
                'チェックなければ常に最前面にする
                .Text = "常に最前面にしない(&Z)"
                .Checked = True
                Me.Owner = frmMain
                clsSettings.ListTopMost = True
            End If
        End With
    End Sub

    Private Sub cmnuListClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuListClose.Click
        Me.Close()
    End Sub

    Private Sub cmnuListMain_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuListMain.Click
        If cmnuListZorder.Checked Then
            ' Ownership is dropped when this form fills the screen, so that the main form can come
            ' in front when selected.
            If cmnuListFullScreen.Checked OrElse WindowState = FormWindowState.Maximized Then
                cmnuListZorder.PerformClick()
            End If
        End If

        frmMain.Select()
    End Sub


    ''' <summary>
    ''' Toggles a borderless maximised window; entering it also turns off staying in front of the
    ''' main form.
    ''' </summary>
    Private Sub cmnuListFullScreen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuListFullScreen.Click
        If FormBorderStyle = Windows.Forms.FormBorderStyle.None Then
            FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable
            WindowState = FormWindowState.Normal

            cmnuListFullScreen.Text = "フルスクリーン(&F)"
            cmnuListFullScreen.Checked = False
        Else
            FormBorderStyle = Windows.Forms.FormBorderStyle.None
            WindowState = FormWindowState.Maximized

            cmnuListFullScreen.Text = "フルスクリーン中止(&F)"
            cmnuListFullScreen.Checked = True

            If cmnuListZorder.Checked Then
                cmnuListZorder.PerformClick()
            End If
        End If
    End Sub
End Class
