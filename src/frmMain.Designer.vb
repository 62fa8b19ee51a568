<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.btnStart = New System.Windows.Forms.Button()
        Me.pctMain = New System.Windows.Forms.PictureBox()
        Me.cmnuMain = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmnuStart = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnuReset = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnuBar2 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmnuOption = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnuMute = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnuList = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnuFullScreen = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnuBar1 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmnuEnd = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblImgName = New System.Windows.Forms.Label()
        Me.cmnuMainListClose = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.pctMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmnuMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnStart
        '
        Me.btnStart.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnStart.BackColor = System.Drawing.Color.Crimson
        Me.btnStart.Font = New System.Drawing.Font("Times New Roman", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStart.Location = New System.Drawing.Point(262, 500)
        Me.btnStart.Name = "btnStart"
        Me.btnStart.Size = New System.Drawing.Size(140, 60)
        Me.btnStart.TabIndex = 0
        Me.btnStart.Text = "START"
        Me.btnStart.UseVisualStyleBackColor = False
        '
        'pctMain
        '
        Me.pctMain.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.pctMain.Location = New System.Drawing.Point(12, 12)
        Me.pctMain.Name = "pctMain"
        Me.pctMain.Size = New System.Drawing.Size(640, 480)
        Me.pctMain.TabIndex = 1
        Me.pctMain.TabStop = False
        '
        'cmnuMain
        '
        Me.cmnuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmnuStart, Me.cmnuReset, Me.cmnuBar2, Me.cmnuOption, Me.cmnuMute, Me.cmnuList, Me.cmnuFullScreen, Me.cmnuBar1, Me.cmnuEnd, Me.cmnuMainListClose})
        Me.cmnuMain.Name = "cmnuMain"
        Me.cmnuMain.Size = New System.Drawing.Size(173, 214)
        '
        'cmnuStart
        '
        Me.cmnuStart.Image = CType(resources.GetObject("cmnuStart.Image"), System.Drawing.Image)
        Me.cmnuStart.Name = "cmnuStart"
        Me.cmnuStart.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.cmnuStart.Size = New System.Drawing.Size(172, 22)
        Me.cmnuStart.Text = "スタート(&S)"
        '
        'cmnuReset
        '
        Me.cmnuReset.Image = CType(resources.GetObject("cmnuReset.Image"), System.Drawing.Image)
        Me.cmnuReset.Name = "cmnuReset"
        Me.cmnuReset.ShortcutKeys = System.Windows.Forms.Keys.F8
        Me.cmnuReset.Size = New System.Drawing.Size(172, 22)
        Me.cmnuReset.Text = "リセット(&R)"
        '
        'cmnuBar2
        '
        Me.cmnuBar2.Name = "cmnuBar2"
        Me.cmnuBar2.Size = New System.Drawing.Size(169, 6)
        '
        'cmnuOption
        '
        Me.cmnuOption.Image = CType(resources.GetObject("cmnuOption.Image"), System.Drawing.Image)
        Me.cmnuOption.Name = "cmnuOption"
        Me.cmnuOption.ShortcutKeys = System.Windows.Forms.Keys.F2
        Me.cmnuOption.Size = New System.Drawing.Size(172, 22)
        Me.cmnuOption.Text = "オプション(&O)..."
        '
        'cmnuMute
        '
        Me.cmnuMute.Image = CType(resources.GetObject("cmnuMute.Image"), System.Drawing.Image)
        Me.cmnuMute.Name = "cmnuMute"
        Me.cmnuMute.ShortcutKeys = System.Windows.Forms.Keys.F4
        Me.cmnuMute.Size = New System.Drawing.Size(172, 22)
        Me.cmnuMute.Text = "ミュート(&M)"
        '
        'cmnuList
        '
        Me.cmnuList.Image = CType(resources.GetObject("cmnuList.Image"), System.Drawing.Image)
        Me.cmnuList.ImageTransparentColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmnuList.Name = "cmnuList"
        Me.cmnuList.ShortcutKeys = System.Windows.Forms.Keys.F10
        Me.cmnuList.Size = New System.Drawing.Size(172, 22)
        Me.cmnuList.Text = "一覧表示(&V)"
        '
        'cmnuFullScreen
        '
        Me.cmnuFullScreen.Image = CType(resources.GetObject("cmnuFullScreen.Image"), System.Drawing.Image)
        Me.cmnuFullScreen.Name = "cmnuFullScreen"
        Me.cmnuFullScreen.ShortcutKeys = System.Windows.Forms.Keys.F11
        Me.cmnuFullScreen.Size = New System.Drawing.Size(172, 22)
        Me.cmnuFullScreen.Text = "フルスクリーン(&F)"
        '
        'cmnuBar1
        '
        Me.cmnuBar1.Name = "cmnuBar1"
        Me.cmnuBar1.Size = New System.Drawing.Size(169, 6)
        '
        'cmnuEnd
        '
        Me.cmnuEnd.Image = CType(resources.GetObject("cmnuEnd.Image"), System.Drawing.Image)
        Me.cmnuEnd.Name = "cmnuEnd"
        Me.cmnuEnd.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.F4), System.Windows.Forms.Keys)
        Me.cmnuEnd.Size = New System.Drawing.Size(172, 22)
        Me.cmnuEnd.Text = "終了(&X)"
        '
        'lblImgName
        '
        Me.lblImgName.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.lblImgName.BackColor = System.Drawing.Color.Black
        Me.lblImgName.Font = New System.Drawing.Font("MS UI Gothic", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblImgName.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblImgName.Location = New System.Drawing.Point(418, 502)
        Me.lblImgName.Name = "lblImgName"
        Me.lblImgName.Size = New System.Drawing.Size(234, 58)
        Me.lblImgName.TabIndex = 2
        Me.lblImgName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmnuMainListClose
        '
        Me.cmnuMainListClose.Name = "cmnuMainListClose"
        Me.cmnuMainListClose.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.W), System.Windows.Forms.Keys)
        Me.cmnuMainListClose.Size = New System.Drawing.Size(172, 22)
        Me.cmnuMainListClose.Text = "一覧を閉じる"
        Me.cmnuMainListClose.Visible = False
        '
        'frmMain
        '
        Me.AcceptButton = Me.btnStart
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.ClientSize = New System.Drawing.Size(664, 570)
        Me.ContextMenuStrip = Me.cmnuMain
        Me.Controls.Add(Me.lblImgName)
        Me.Controls.Add(Me.btnStart)
        Me.Controls.Add(Me.pctMain)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmMain"
        CType(Me.pctMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmnuMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnStart As System.Windows.Forms.Button
    Friend WithEvents pctMain As System.Windows.Forms.PictureBox
    Friend WithEvents cmnuMain As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmnuOption As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuBar1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmnuEnd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuStart As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuReset As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuBar2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmnuFullScreen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuMute As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblImgName As System.Windows.Forms.Label
    Friend WithEvents cmnuList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuMainListClose As System.Windows.Forms.ToolStripMenuItem

End Class
