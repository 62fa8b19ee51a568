<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOption
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOption))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.txtFolder = New System.Windows.Forms.TextBox()
        Me.lblFolder = New System.Windows.Forms.Label()
        Me.txtGroom = New System.Windows.Forms.TextBox()
        Me.lblGroom = New System.Windows.Forms.Label()
        Me.txtBride = New System.Windows.Forms.TextBox()
        Me.lblBride = New System.Windows.Forms.Label()
        Me.btnFolder = New System.Windows.Forms.Button()
        Me.btnGroom = New System.Windows.Forms.Button()
        Me.btnBride = New System.Windows.Forms.Button()
        Me.chkZoom = New System.Windows.Forms.CheckBox()
        Me.numGroom = New System.Windows.Forms.NumericUpDown()
        Me.numBride = New System.Windows.Forms.NumericUpDown()
        Me.lblNumGroom = New System.Windows.Forms.Label()
        Me.lblNumBride = New System.Windows.Forms.Label()
        Me.btnBackColor = New System.Windows.Forms.Button()
        Me.btnButtonColor = New System.Windows.Forms.Button()
        Me.cmbButtonForm = New System.Windows.Forms.ComboBox()
        Me.lblButtonForm = New System.Windows.Forms.Label()
        Me.cmbShuffleSound = New System.Windows.Forms.ComboBox()
        Me.lblShuffleSound = New System.Windows.Forms.Label()
        Me.cmbFinishSound = New System.Windows.Forms.ComboBox()
        Me.lblFinishSound = New System.Windows.Forms.Label()
        Me.chkSound = New System.Windows.Forms.CheckBox()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkSubFolder = New System.Windows.Forms.CheckBox()
        Me.chkOneTime = New System.Windows.Forms.CheckBox()
        Me.chkImgName = New System.Windows.Forms.CheckBox()
        Me.btnImgNameFont = New System.Windows.Forms.Button()
        Me.txtFakeFolder = New System.Windows.Forms.TextBox()
        Me.btnFakeFolder = New System.Windows.Forms.Button()
        Me.cmbSlip = New System.Windows.Forms.ComboBox()
        Me.cmbSlipSound = New System.Windows.Forms.ComboBox()
        Me.chkEffect = New System.Windows.Forms.CheckBox()
        Me.chkStopButton = New System.Windows.Forms.CheckBox()
        Me.btnSlipSound = New System.Windows.Forms.Button()
        Me.btnFinishSound = New System.Windows.Forms.Button()
        Me.btnShuffleSound = New System.Windows.Forms.Button()
        Me.trkShuffleSpeed = New System.Windows.Forms.TrackBar()
        Me.lblShuffleSpeed = New System.Windows.Forms.Label()
        Me.lblFakeFolder = New System.Windows.Forms.Label()
        Me.lblSlip = New System.Windows.Forms.Label()
        Me.lblSlipSound = New System.Windows.Forms.Label()
        Me.cmbShuffleSoundLoop = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.numGroom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numBride, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trkShuffleSpeed, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnOK, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnCancel, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(294, 605)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 27)
        Me.TableLayoutPanel1.TabIndex = 42
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(3, 3)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(67, 21)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "&OK"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(76, 3)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(67, 21)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "&Cancel"
        '
        'txtFolder
        '
        Me.txtFolder.Location = New System.Drawing.Point(14, 32)
        Me.txtFolder.Name = "txtFolder"
        Me.txtFolder.Size = New System.Drawing.Size(393, 19)
        Me.txtFolder.TabIndex = 1
        Me.ToolTip.SetToolTip(Me.txtFolder, "写真を格納しているフォルダをフルパスで入力してください。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "※注 表示対象は拡張子が"".jp" & _
                "g"","".jpeg"","".png"","".bmp"","".gif"","".tif"","".tiff""の画像ファイルのみとなります。")
        '
        'lblFolder
        '
        Me.lblFolder.AutoSize = True
        Me.lblFolder.Location = New System.Drawing.Point(14, 9)
        Me.lblFolder.Name = "lblFolder"
        Me.lblFolder.Size = New System.Drawing.Size(150, 12)
        Me.lblFolder.TabIndex = 0
        Me.lblFolder.Text = "写真を格納しているフォルダ(&D)"
        '
        'txtGroom
        '
        Me.txtGroom.Location = New System.Drawing.Point(14, 91)
        Me.txtGroom.Name = "txtGroom"
        Me.txtGroom.Size = New System.Drawing.Size(393, 19)
        Me.txtGroom.TabIndex = 5
        Me.ToolTip.SetToolTip(Me.txtGroom, "必ず表示させたい写真1をフルパスで入力してください。")
        '
        'lblGroom
        '
        Me.lblGroom.AutoSize = True
        Me.lblGroom.Location = New System.Drawing.Point(14, 68)
        Me.lblGroom.Name = "lblGroom"
        Me.lblGroom.Size = New System.Drawing.Size(136, 12)
        Me.lblGroom.TabIndex = 4
        Me.lblGroom.Text = "必ず表示させたい写真１(&G)"
        '
        'txtBride
        '
        Me.txtBride.Location = New System.Drawing.Point(14, 150)
        Me.txtBride.Name = "txtBride"
        Me.txtBride.Size = New System.Drawing.Size(393, 19)
        Me.txtBride.TabIndex = 10
        Me.ToolTip.SetToolTip(Me.txtBride, "必ず表示させたい写真2をフルパスで入力してください。")
        '
        'lblBride
        '
        Me.lblBride.AutoSize = True
        Me.lblBride.Location = New System.Drawing.Point(14, 127)
        Me.lblBride.Name = "lblBride"
        Me.lblBride.Size = New System.Drawing.Size(136, 12)
        Me.lblBride.TabIndex = 9
        Me.lblBride.Text = "必ず表示させたい写真２(&B)"
        '
        'btnFolder
        '
        Me.btnFolder.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnFolder.Location = New System.Drawing.Point(408, 32)
        Me.btnFolder.Name = "btnFolder"
        Me.btnFolder.Size = New System.Drawing.Size(23, 19)
        Me.btnFolder.TabIndex = 2
        Me.btnFolder.Text = "..."
        Me.ToolTip.SetToolTip(Me.btnFolder, "フォルダ選択ダイアログを表示します")
        Me.btnFolder.UseVisualStyleBackColor = True
        '
        'btnGroom
        '
        Me.btnGroom.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnGroom.Location = New System.Drawing.Point(408, 91)
        Me.btnGroom.Name = "btnGroom"
        Me.btnGroom.Size = New System.Drawing.Size(23, 19)
        Me.btnGroom.TabIndex = 6
        Me.btnGroom.Text = "..."
        Me.ToolTip.SetToolTip(Me.btnGroom, "必ず表示させたい写真1のファイルを選択するダイアログを表示します。")
        Me.btnGroom.UseVisualStyleBackColor = True
        '
        'btnBride
        '
        Me.btnBride.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnBride.Location = New System.Drawing.Point(408, 150)
        Me.btnBride.Name = "btnBride"
        Me.btnBride.Size = New System.Drawing.Size(23, 19)
        Me.btnBride.TabIndex = 11
        Me.btnBride.Text = "..."
        Me.ToolTip.SetToolTip(Me.btnBride, "必ず表示させたい写真2のファイルを選択するダイアログを表示します。")
        Me.btnBride.UseVisualStyleBackColor = True
        '
        'chkZoom
        '
        Me.chkZoom.AutoSize = True
        Me.chkZoom.Location = New System.Drawing.Point(16, 355)
        Me.chkZoom.Name = "chkZoom"
        Me.chkZoom.Size = New System.Drawing.Size(238, 16)
        Me.chkZoom.TabIndex = 21
        Me.chkZoom.Text = "写真をウィンドウに合わせて拡大・縮小する(&Z)"
        Me.ToolTip.SetToolTip(Me.chkZoom, "写真を表示する際にウィンドウに合わせて拡大・縮小する場合はチェックを入れてください。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "拡大・縮小しない場合は、元のサイズを中央に表示します。")
        Me.chkZoom.UseVisualStyleBackColor = True
        '
        'numGroom
        '
        Me.numGroom.Location = New System.Drawing.Point(381, 66)
        Me.numGroom.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numGroom.Name = "numGroom"
        Me.numGroom.Size = New System.Drawing.Size(45, 19)
        Me.numGroom.TabIndex = 8
        Me.ToolTip.SetToolTip(Me.numGroom, "写真1を遅くともこの回数までに表示させます")
        Me.numGroom.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'numBride
        '
        Me.numBride.Location = New System.Drawing.Point(381, 125)
        Me.numBride.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numBride.Name = "numBride"
        Me.numBride.Size = New System.Drawing.Size(45, 19)
        Me.numBride.TabIndex = 13
        Me.ToolTip.SetToolTip(Me.numBride, "写真2を遅くともこの回数までに表示させます")
        Me.numBride.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblNumGroom
        '
        Me.lblNumGroom.AutoSize = True
        Me.lblNumGroom.Location = New System.Drawing.Point(198, 68)
        Me.lblNumGroom.Name = "lblNumGroom"
        Me.lblNumGroom.Size = New System.Drawing.Size(177, 12)
        Me.lblNumGroom.TabIndex = 7
        Me.lblNumGroom.Text = "遅くともこの回数までに表示させる(&R)"
        '
        'lblNumBride
        '
        Me.lblNumBride.AutoSize = True
        Me.lblNumBride.Location = New System.Drawing.Point(198, 127)
        Me.lblNumBride.Name = "lblNumBride"
        Me.lblNumBride.Size = New System.Drawing.Size(177, 12)
        Me.lblNumBride.TabIndex = 12
        Me.lblNumBride.Text = "遅くともこの回数までに表示させる(&N)"
        '
        'btnBackColor
        '
        Me.btnBackColor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBackColor.Location = New System.Drawing.Point(304, 279)
        Me.btnBackColor.Name = "btnBackColor"
        Me.btnBackColor.Size = New System.Drawing.Size(114, 23)
        Me.btnBackColor.TabIndex = 24
        Me.btnBackColor.Text = "バックカラー(&L)"
        Me.ToolTip.SetToolTip(Me.btnBackColor, "ウィンドウの背景色を設定してください。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "クリックすると、カラー選択ダイアログを表示します。")
        Me.btnBackColor.UseVisualStyleBackColor = True
        '
        'btnButtonColor
        '
        Me.btnButtonColor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnButtonColor.Location = New System.Drawing.Point(304, 315)
        Me.btnButtonColor.Name = "btnButtonColor"
        Me.btnButtonColor.Size = New System.Drawing.Size(114, 23)
        Me.btnButtonColor.TabIndex = 25
        Me.btnButtonColor.Text = "ボタンカラー(&M)"
        Me.ToolTip.SetToolTip(Me.btnButtonColor, "スタートボタンの色を指定してください。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "クリックすると、カラー選択ダイアログを表示します。")
        Me.btnButtonColor.UseVisualStyleBackColor = True
        '
        'cmbButtonForm
        '
        Me.cmbButtonForm.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbButtonForm.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmbButtonForm.FormattingEnabled = True
        Me.cmbButtonForm.Items.AddRange(New Object() {"楕円形", "ハート形", "文字", "長方形"})
        Me.cmbButtonForm.Location = New System.Drawing.Point(304, 360)
        Me.cmbButtonForm.Name = "cmbButtonForm"
        Me.cmbButtonForm.Size = New System.Drawing.Size(121, 20)
        Me.cmbButtonForm.TabIndex = 27
        Me.ToolTip.SetToolTip(Me.cmbButtonForm, "スタートボタンの形状を選択してください。")
        '
        'lblButtonForm
        '
        Me.lblButtonForm.AutoSize = True
        Me.lblButtonForm.Location = New System.Drawing.Point(302, 345)
        Me.lblButtonForm.Name = "lblButtonForm"
        Me.lblButtonForm.Size = New System.Drawing.Size(106, 12)
        Me.lblButtonForm.TabIndex = 26
        Me.lblButtonForm.Text = "スタートボタン形状(&F)"
        '
        'cmbShuffleSound
        '
        Me.cmbShuffleSound.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbShuffleSound.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmbShuffleSound.FormattingEnabled = True
        Me.cmbShuffleSound.Location = New System.Drawing.Point(141, 502)
        Me.cmbShuffleSound.Name = "cmbShuffleSound"
        Me.cmbShuffleSound.Size = New System.Drawing.Size(255, 20)
        Me.cmbShuffleSound.TabIndex = 34
        Me.ToolTip.SetToolTip(Me.cmbShuffleSound, "写真をシャッフル表示している際に、1枚表示する毎に鳴らす音声データ（WAVE形式）を選択してください。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "音声データを" & _
                "追加する際は、このアプリケーションの実行ファイルと同じフォルダにある""sound""フォルダ内に、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "拡張子を"".wav""にしたWAVEファイルを追加してください。")
        '
        'lblShuffleSound
        '
        Me.lblShuffleSound.AutoSize = True
        Me.lblShuffleSound.Location = New System.Drawing.Point(14, 505)
        Me.lblShuffleSound.Name = "lblShuffleSound"
        Me.lblShuffleSound.Size = New System.Drawing.Size(122, 12)
        Me.lblShuffleSound.TabIndex = 33
        Me.lblShuffleSound.Text = "シャッフル中の再生音(&U)"
        '
        'cmbFinishSound
        '
        Me.cmbFinishSound.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFinishSound.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmbFinishSound.FormattingEnabled = True
        Me.cmbFinishSound.Location = New System.Drawing.Point(141, 537)
        Me.cmbFinishSound.Name = "cmbFinishSound"
        Me.cmbFinishSound.Size = New System.Drawing.Size(255, 20)
        Me.cmbFinishSound.TabIndex = 37
        Me.ToolTip.SetToolTip(Me.cmbFinishSound, "最後の写真を表示する際に鳴らす音声データ（WAVE形式）を選択してください。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "音声データを追加する際" & _
                "は、このアプリケーションの実行ファイルと同じフォルダにある""sound""フォルダ内に、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "拡張子を"".wav""にしたWAVEファイルを追加してください。")
        '
        'lblFinishSound
        '
        Me.lblFinishSound.AutoSize = True
        Me.lblFinishSound.Location = New System.Drawing.Point(14, 540)
        Me.lblFinishSound.Name = "lblFinishSound"
        Me.lblFinishSound.Size = New System.Drawing.Size(103, 12)
        Me.lblFinishSound.TabIndex = 36
        Me.lblFinishSound.Text = "決定後の再生音(&H)"
        '
        'chkSound
        '
        Me.chkSound.AutoSize = True
        Me.chkSound.Checked = True
        Me.chkSound.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSound.Location = New System.Drawing.Point(16, 470)
        Me.chkSound.Name = "chkSound"
        Me.chkSound.Size = New System.Drawing.Size(82, 16)
        Me.chkSound.TabIndex = 31
        Me.chkSound.Text = "音を出す(&S)"
        Me.ToolTip.SetToolTip(Me.chkSound, "写真を表示する際に音を鳴らす場合はチェックを入れてください。")
        Me.chkSound.UseVisualStyleBackColor = True
        '
        'chkSubFolder
        '
        Me.chkSubFolder.AutoSize = True
        Me.chkSubFolder.Location = New System.Drawing.Point(301, 8)
        Me.chkSubFolder.Name = "chkSubFolder"
        Me.chkSubFolder.Size = New System.Drawing.Size(124, 16)
        Me.chkSubFolder.TabIndex = 3
        Me.chkSubFolder.Text = "サブフォルダを含む(&E)"
        Me.ToolTip.SetToolTip(Me.chkSubFolder, "サブフォルダ内の写真も対象とする場合はチェックを入れてください。")
        Me.chkSubFolder.UseVisualStyleBackColor = True
        '
        'chkOneTime
        '
        Me.chkOneTime.AutoSize = True
        Me.chkOneTime.Location = New System.Drawing.Point(16, 283)
        Me.chkOneTime.Name = "chkOneTime"
        Me.chkOneTime.Size = New System.Drawing.Size(211, 16)
        Me.chkOneTime.TabIndex = 19
        Me.chkOneTime.Text = "一度表示させた写真は表示させない(&A)"
        Me.ToolTip.SetToolTip(Me.chkOneTime, "一度表示させた写真は表示させない場合はチェックを入れてください。")
        Me.chkOneTime.UseVisualStyleBackColor = True
        '
        'chkImgName
        '
        Me.chkImgName.AutoSize = True
        Me.chkImgName.Location = New System.Drawing.Point(16, 391)
        Me.chkImgName.Name = "chkImgName"
        Me.chkImgName.Size = New System.Drawing.Size(133, 16)
        Me.chkImgName.TabIndex = 22
        Me.chkImgName.Text = "ファイル名を表示する(&I)"
        Me.ToolTip.SetToolTip(Me.chkImgName, "表示された画像のファイル名（拡張子なし)を表示させる場合はチェックを入れてください。")
        Me.chkImgName.UseVisualStyleBackColor = True
        '
        'btnImgNameFont
        '
        Me.btnImgNameFont.Enabled = False
        Me.btnImgNameFont.Location = New System.Drawing.Point(155, 387)
        Me.btnImgNameFont.Name = "btnImgNameFont"
        Me.btnImgNameFont.Size = New System.Drawing.Size(75, 23)
        Me.btnImgNameFont.TabIndex = 23
        Me.btnImgNameFont.Text = "フォント(&T)..."
        Me.ToolTip.SetToolTip(Me.btnImgNameFont, "表示画像のファイル名を表示する場合のフォントの設定をします。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Shiftキーを押しながらボタンをクリッ" & _
                "クすると、フォントの色のみの設定をします。")
        Me.btnImgNameFont.UseVisualStyleBackColor = True
        '
        'txtFakeFolder
        '
        Me.txtFakeFolder.Location = New System.Drawing.Point(14, 209)
        Me.txtFakeFolder.Name = "txtFakeFolder"
        Me.txtFakeFolder.Size = New System.Drawing.Size(393, 19)
        Me.txtFakeFolder.TabIndex = 15
        Me.ToolTip.SetToolTip(Me.txtFakeFolder, "シャッフル中のみ表示させる写真を格納しているフォルダをフルパスで入力してください。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "この設定を無効にしたい場合は" & _
                "テキストボックスを空にしてください。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "この設定に関してはサブフォルダは含みません。")
        '
        'btnFakeFolder
        '
        Me.btnFakeFolder.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnFakeFolder.Location = New System.Drawing.Point(408, 210)
        Me.btnFakeFolder.Name = "btnFakeFolder"
        Me.btnFakeFolder.Size = New System.Drawing.Size(23, 19)
        Me.btnFakeFolder.TabIndex = 16
        Me.btnFakeFolder.Text = "..."
        Me.ToolTip.SetToolTip(Me.btnFakeFolder, "フォルダ選択ダイアログを表示します")
        Me.btnFakeFolder.UseVisualStyleBackColor = True
        '
        'cmbSlip
        '
        Me.cmbSlip.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSlip.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmbSlip.FormattingEnabled = True
        Me.cmbSlip.Items.AddRange(New Object() {"なし", "極低（30回に1回程度)", "低（20回に1回程度）", "中（10回に1回程度）", "高（5回に1回程度)", "極高（3回に1回程度)"})
        Me.cmbSlip.Location = New System.Drawing.Point(141, 428)
        Me.cmbSlip.Name = "cmbSlip"
        Me.cmbSlip.Size = New System.Drawing.Size(140, 20)
        Me.cmbSlip.TabIndex = 30
        Me.ToolTip.SetToolTip(Me.cmbSlip, "一旦決定された画像をスリップして" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "他の画像に変えてしまう頻度を選択してください。")
        '
        'cmbSlipSound
        '
        Me.cmbSlipSound.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSlipSound.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmbSlipSound.FormattingEnabled = True
        Me.cmbSlipSound.Location = New System.Drawing.Point(141, 572)
        Me.cmbSlipSound.Name = "cmbSlipSound"
        Me.cmbSlipSound.Size = New System.Drawing.Size(255, 20)
        Me.cmbSlipSound.TabIndex = 40
        Me.ToolTip.SetToolTip(Me.cmbSlipSound, "フェイントが発生して写真がスリップする際に鳴らす音声データ（WAVE形式）を選択してください。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
                "音声データを追加する際は、このアプリケーションの実行ファイルと同じフォルダにある""sound""フォルダ内に、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "拡張子を"".wav""にしたWAVEファイルを追加してください。")
        '
        'chkEffect
        '
        Me.chkEffect.AutoSize = True
        Me.chkEffect.Location = New System.Drawing.Point(16, 319)
        Me.chkEffect.Name = "chkEffect"
        Me.chkEffect.Size = New System.Drawing.Size(176, 16)
        Me.chkEffect.TabIndex = 20
        Me.chkEffect.Text = "フェードイン効果を有効にする(&J)"
        Me.ToolTip.SetToolTip(Me.chkEffect, "写真を表示する際に、写真を徐々に描画するフェードイン効果を" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "有効にする場合はチェックを入れてください。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "写真を表" & _
                "示する処理が重たいようでしたら、チェックを外して無効にしてください。")
        Me.chkEffect.UseVisualStyleBackColor = True
        '
        'chkStopButton
        '
        Me.chkStopButton.AutoSize = True
        Me.chkStopButton.Location = New System.Drawing.Point(273, 391)
        Me.chkStopButton.Name = "chkStopButton"
        Me.chkStopButton.Size = New System.Drawing.Size(152, 16)
        Me.chkStopButton.TabIndex = 28
        Me.chkStopButton.Text = "ストップボタンを使用する(&Q)"
        Me.ToolTip.SetToolTip(Me.chkStopButton, "ストップボタンでシャッフルを止めるようにする場合チェックを入れてください。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "チェックを入れない場合は自" & _
                "動で停止します。")
        Me.chkStopButton.UseVisualStyleBackColor = True
        '
        'btnSlipSound
        '
        Me.btnSlipSound.Image = Global.ObleZa.My.Resources.Resources.play_g
        Me.btnSlipSound.Location = New System.Drawing.Point(402, 571)
        Me.btnSlipSound.Name = "btnSlipSound"
        Me.btnSlipSound.Size = New System.Drawing.Size(23, 20)
        Me.btnSlipSound.TabIndex = 41
        Me.ToolTip.SetToolTip(Me.btnSlipSound, "デモ再生")
        Me.btnSlipSound.UseVisualStyleBackColor = True
        '
        'btnFinishSound
        '
        Me.btnFinishSound.Image = Global.ObleZa.My.Resources.Resources.play_g
        Me.btnFinishSound.Location = New System.Drawing.Point(402, 537)
        Me.btnFinishSound.Name = "btnFinishSound"
        Me.btnFinishSound.Size = New System.Drawing.Size(24, 20)
        Me.btnFinishSound.TabIndex = 38
        Me.ToolTip.SetToolTip(Me.btnFinishSound, "デモ再生")
        Me.btnFinishSound.UseVisualStyleBackColor = True
        '
        'btnShuffleSound
        '
        Me.btnShuffleSound.Image = Global.ObleZa.My.Resources.Resources.play_g
        Me.btnShuffleSound.Location = New System.Drawing.Point(402, 501)
        Me.btnShuffleSound.Name = "btnShuffleSound"
        Me.btnShuffleSound.Size = New System.Drawing.Size(23, 20)
        Me.btnShuffleSound.TabIndex = 35
        Me.ToolTip.SetToolTip(Me.btnShuffleSound, "デモ再生")
        Me.btnShuffleSound.UseVisualStyleBackColor = True
        '
        'trkShuffleSpeed
        '
        Me.trkShuffleSpeed.LargeChange = 10
        Me.trkShuffleSpeed.Location = New System.Drawing.Point(214, 233)
        Me.trkShuffleSpeed.Maximum = 500
        Me.trkShuffleSpeed.Minimum = 10
        Me.trkShuffleSpeed.Name = "trkShuffleSpeed"
        Me.trkShuffleSpeed.Size = New System.Drawing.Size(187, 42)
        Me.trkShuffleSpeed.TabIndex = 18
        Me.trkShuffleSpeed.TickFrequency = 50
        Me.trkShuffleSpeed.TickStyle = System.Windows.Forms.TickStyle.Both
        Me.ToolTip.SetToolTip(Me.trkShuffleSpeed, "シャッフル中の画像表示間隔を設定してください。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "左へバーを動かすと速く、右へバーを動かすと遅くな" & _
                "ります。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "※注：表示画像の解像度が大きい場合、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　　　　描" & _
                "画処理が遅くなってここで指定した間隔通りにならないこともあります")
        Me.trkShuffleSpeed.Value = 100
        '
        'lblShuffleSpeed
        '
        Me.lblShuffleSpeed.AutoSize = True
        Me.lblShuffleSpeed.Location = New System.Drawing.Point(12, 247)
        Me.lblShuffleSpeed.Name = "lblShuffleSpeed"
        Me.lblShuffleSpeed.Size = New System.Drawing.Size(416, 12)
        Me.lblShuffleSpeed.TabIndex = 17
        Me.lblShuffleSpeed.Text = "シャッフル時の画像表示間隔（&S)     速い                                        " & _
            "        遅い"
        Me.ToolTip.SetToolTip(Me.lblShuffleSpeed, "シャッフル中の画像表示間隔を設定してください。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "左へバーを動かすと速く、右へバーを動かすと遅くな" & _
                "ります。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "※注：表示画像の解像度が大きい場合、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　　　　描" & _
                "画処理が遅くなってここで指定した間隔通りにならないこともあります")
        '
        'lblFakeFolder
        '
        Me.lblFakeFolder.AutoSize = True
        Me.lblFakeFolder.Location = New System.Drawing.Point(14, 186)
        Me.lblFakeFolder.Name = "lblFakeFolder"
        Me.lblFakeFolder.Size = New System.Drawing.Size(269, 12)
        Me.lblFakeFolder.TabIndex = 14
        Me.lblFakeFolder.Text = "シャッフル中のみ表示する写真を格納しているフォルダ(&K)"
        '
        'lblSlip
        '
        Me.lblSlip.AutoSize = True
        Me.lblSlip.Location = New System.Drawing.Point(14, 431)
        Me.lblSlip.Name = "lblSlip"
        Me.lblSlip.Size = New System.Drawing.Size(103, 12)
        Me.lblSlip.TabIndex = 29
        Me.lblSlip.Text = "スリップさせる頻度(&P)"
        '
        'lblSlipSound
        '
        Me.lblSlipSound.AutoSize = True
        Me.lblSlipSound.Location = New System.Drawing.Point(14, 575)
        Me.lblSlipSound.Name = "lblSlipSound"
        Me.lblSlipSound.Size = New System.Drawing.Size(111, 12)
        Me.lblSlipSound.TabIndex = 39
        Me.lblSlipSound.Text = "スリップ時の再生音(&V)"
        '
        'cmbShuffleSoundLoop
        '
        Me.cmbShuffleSoundLoop.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbShuffleSoundLoop.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmbShuffleSoundLoop.FormattingEnabled = True
        Me.cmbShuffleSoundLoop.Items.AddRange(New Object() {"シャッフル画像が表示されるたびに再生しなおす", "シャッフル中 繰り返し再生する"})
        Me.cmbShuffleSoundLoop.Location = New System.Drawing.Point(141, 468)
        Me.cmbShuffleSoundLoop.Name = "cmbShuffleSoundLoop"
        Me.cmbShuffleSoundLoop.Size = New System.Drawing.Size(255, 20)
        Me.cmbShuffleSoundLoop.TabIndex = 32
        '
        'frmOption
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(452, 643)
        Me.Controls.Add(Me.trkShuffleSpeed)
        Me.Controls.Add(Me.btnImgNameFont)
        Me.Controls.Add(Me.chkEffect)
        Me.Controls.Add(Me.chkOneTime)
        Me.Controls.Add(Me.chkSubFolder)
        Me.Controls.Add(Me.chkSound)
        Me.Controls.Add(Me.lblSlipSound)
        Me.Controls.Add(Me.lblFinishSound)
        Me.Controls.Add(Me.lblShuffleSound)
        Me.Controls.Add(Me.lblSlip)
        Me.Controls.Add(Me.lblButtonForm)
        Me.Controls.Add(Me.cmbSlipSound)
        Me.Controls.Add(Me.cmbFinishSound)
        Me.Controls.Add(Me.cmbShuffleSound)
        Me.Controls.Add(Me.cmbShuffleSoundLoop)
        Me.Controls.Add(Me.cmbSlip)
        Me.Controls.Add(Me.cmbButtonForm)
        Me.Controls.Add(Me.btnButtonColor)
        Me.Controls.Add(Me.btnBackColor)
        Me.Controls.Add(Me.lblNumBride)
        Me.Controls.Add(Me.lblNumGroom)
        Me.Controls.Add(Me.numBride)
        Me.Controls.Add(Me.numGroom)
        Me.Controls.Add(Me.btnSlipSound)
        Me.Controls.Add(Me.btnFinishSound)
        Me.Controls.Add(Me.chkStopButton)
        Me.Controls.Add(Me.chkImgName)
        Me.Controls.Add(Me.chkZoom)
        Me.Controls.Add(Me.btnShuffleSound)
        Me.Controls.Add(Me.btnBride)
        Me.Controls.Add(Me.btnGroom)
        Me.Controls.Add(Me.btnFakeFolder)
        Me.Controls.Add(Me.btnFolder)
        Me.Controls.Add(Me.lblBride)
        Me.Controls.Add(Me.lblGroom)
        Me.Controls.Add(Me.lblShuffleSpeed)
        Me.Controls.Add(Me.lblFakeFolder)
        Me.Controls.Add(Me.lblFolder)
        Me.Controls.Add(Me.txtBride)
        Me.Controls.Add(Me.txtGroom)
        Me.Controls.Add(Me.txtFakeFolder)
        Me.Controls.Add(Me.txtFolder)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOption"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.numGroom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numBride, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trkShuffleSpeed, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents txtFolder As System.Windows.Forms.TextBox
    Friend WithEvents lblFolder As System.Windows.Forms.Label
    Friend WithEvents txtGroom As System.Windows.Forms.TextBox
    Friend WithEvents lblGroom As System.Windows.Forms.Label
    Friend WithEvents txtBride As System.Windows.Forms.TextBox
    Friend WithEvents lblBride As System.Windows.Forms.Label
    Friend WithEvents btnFolder As System.Windows.Forms.Button
    Friend WithEvents btnGroom As System.Windows.Forms.Button
    Friend WithEvents btnBride As System.Windows.Forms.Button
    Friend WithEvents chkZoom As System.Windows.Forms.CheckBox
    Friend WithEvents numGroom As System.Windows.Forms.NumericUpDown
    Friend WithEvents numBride As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblNumGroom As System.Windows.Forms.Label
    Friend WithEvents lblNumBride As System.Windows.Forms.Label
    Friend WithEvents btnBackColor As System.Windows.Forms.Button
    Friend WithEvents btnButtonColor As System.Windows.Forms.Button
    Friend WithEvents cmbButtonForm As System.Windows.Forms.ComboBox
    Friend WithEvents lblButtonForm As System.Windows.Forms.Label
    Friend WithEvents cmbShuffleSound As System.Windows.Forms.ComboBox
    Friend WithEvents lblShuffleSound As System.Windows.Forms.Label
    Friend WithEvents btnShuffleSound As System.Windows.Forms.Button
    Friend WithEvents btnFinishSound As System.Windows.Forms.Button
    Friend WithEvents cmbFinishSound As System.Windows.Forms.ComboBox
    Friend WithEvents lblFinishSound As System.Windows.Forms.Label
    Friend WithEvents chkSound As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents chkSubFolder As System.Windows.Forms.CheckBox
    Friend WithEvents chkOneTime As System.Windows.Forms.CheckBox
    Friend WithEvents chkImgName As System.Windows.Forms.CheckBox
    Friend WithEvents btnImgNameFont As System.Windows.Forms.Button
    Friend WithEvents txtFakeFolder As System.Windows.Forms.TextBox
    Friend WithEvents btnFakeFolder As System.Windows.Forms.Button
    Friend WithEvents lblFakeFolder As System.Windows.Forms.Label
    Friend WithEvents cmbSlip As System.Windows.Forms.ComboBox
    Friend WithEvents lblSlip As System.Windows.Forms.Label
    Friend WithEvents btnSlipSound As System.Windows.Forms.Button
    Friend WithEvents cmbSlipSound As System.Windows.Forms.ComboBox
    Friend WithEvents lblSlipSound As System.Windows.Forms.Label
    Friend WithEvents chkEffect As System.Windows.Forms.CheckBox
    Friend WithEvents chkStopButton As System.Windows.Forms.CheckBox
    Friend WithEvents cmbShuffleSoundLoop As System.Windows.Forms.ComboBox
    Friend WithEvents trkShuffleSpeed As System.Windows.Forms.TrackBar
    Friend WithEvents lblShuffleSpeed As System.Windows.Forms.Label
End Class
