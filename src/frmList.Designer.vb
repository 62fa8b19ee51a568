<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmList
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmList))
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.txtNumber = New System.Windows.Forms.TextBox()
        Me.pnlGift = New System.Windows.Forms.Panel()
        Me.pictGift = New System.Windows.Forms.PictureBox()
        Me.cmnuList = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmnuListFullScreen = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnuListZorder = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnuListMain = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnuListSep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmnuListClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.pnlMain.SuspendLayout()
        Me.pnlGift.SuspendLayout()
        CType(Me.pictGift, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmnuList.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlMain
        '
        Me.pnlMain.Controls.Add(Me.txtNumber)
        Me.pnlMain.Controls.Add(Me.pnlGift)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.Location = New System.Drawing.Point(0, 0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(669, 459)
        Me.pnlMain.TabIndex = 0
        '
        'txtNumber
        '
        Me.txtNumber.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNumber.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtNumber.Enabled = False
        Me.txtNumber.Location = New System.Drawing.Point(569, 447)
        Me.txtNumber.Name = "txtNumber"
        Me.txtNumber.ReadOnly = True
        Me.txtNumber.Size = New System.Drawing.Size(100, 12)
        Me.txtNumber.TabIndex = 1
        Me.txtNumber.TabStop = False
        Me.txtNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtNumber.Visible = False
        '
        'pnlGift
        '
        Me.pnlGift.Controls.Add(Me.pictGift)
        Me.pnlGift.Location = New System.Drawing.Point(129, 95)
        Me.pnlGift.Name = "pnlGift"
        Me.pnlGift.Size = New System.Drawing.Size(425, 276)
        Me.pnlGift.TabIndex = 0
        Me.pnlGift.Visible = False
        '
        'pictGift
        '
        Me.pictGift.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pictGift.Location = New System.Drawing.Point(0, 0)
        Me.pictGift.Name = "pictGift"
        Me.pictGift.Size = New System.Drawing.Size(425, 276)
        Me.pictGift.TabIndex = 0
        Me.pictGift.TabStop = False
        '
        'cmnuList
        '
        Me.cmnuList.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmnuListFullScreen, Me.cmnuListZorder, Me.cmnuListMain, Me.cmnuListSep1, Me.cmnuListClose})
        Me.cmnuList.Name = "cmnuList"
        Me.cmnuList.Size = New System.Drawing.Size(214, 98)
        '
        'cmnuListFullScreen
        '
        Me.cmnuListFullScreen.Image = CType(resources.GetObject("cmnuListFullScreen.Image"), System.Drawing.Image)
        Me.cmnuListFullScreen.Name = "cmnuListFullScreen"
        Me.cmnuListFullScreen.ShortcutKeys = System.Windows.Forms.Keys.F11
        Me.cmnuListFullScreen.Size = New System.Drawing.Size(213, 22)
        Me.cmnuListFullScreen.Text = "フルスクリーン(&F)"
        '
        'cmnuListZorder
        '
        Me.cmnuListZorder.Image = CType(resources.GetObject("cmnuListZorder.Image"), System.Drawing.Image)
        Me.cmnuListZorder.Name = "cmnuListZorder"
        Me.cmnuListZorder.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.T), System.Windows.Forms.Keys)
        Me.cmnuListZorder.Size = New System.Drawing.Size(213, 22)
        Me.cmnuListZorder.Text = "常に最前面にする(&Z)"
        '
        'cmnuListMain
        '
        Me.cmnuListMain.Image = CType(resources.GetObject("cmnuListMain.Image"), System.Drawing.Image)
        Me.cmnuListMain.Name = "cmnuListMain"
        Me.cmnuListMain.ShortcutKeys = System.Windows.Forms.Keys.F10
        Me.cmnuListMain.Size = New System.Drawing.Size(213, 22)
        Me.cmnuListMain.Text = "メインウィンドウに切替(&M)"
        '
        'cmnuListSep1
        '
        Me.cmnuListSep1.Name = "cmnuListSep1"
        Me.cmnuListSep1.Size = New System.Drawing.Size(210, 6)
        '
        'cmnuListClose
        '
        Me.cmnuListClose.Image = CType(resources.GetObject("cmnuListClose.Image"), System.Drawing.Image)
        Me.cmnuListClose.Name = "cmnuListClose"
        Me.cmnuListClose.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.W), System.Windows.Forms.Keys)
        Me.cmnuListClose.Size = New System.Drawing.Size(213, 22)
        Me.cmnuListClose.Text = "一覧を閉じる(&C)"
        '
        'frmList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(669, 459)
        Me.ContextMenuStrip = Me.cmnuList
        Me.Controls.Add(Me.pnlMain)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmList"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        Me.pnlGift.ResumeLayout(False)
        CType(Me.pictGift, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmnuList.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents pnlGift As System.Windows.Forms.Panel
    Friend WithEvents pictGift As System.Windows.Forms.PictureBox
    Friend WithEvents txtNumber As System.Windows.Forms.TextBox
    Friend WithEvents cmnuList As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmnuListClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuListZorder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuListSep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmnuListFullScreen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuListMain As System.Windows.Forms.ToolStripMenuItem
End Class
