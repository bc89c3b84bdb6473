<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCondition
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCondition))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ﾌｧｲﾙFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileSaveAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.fraBasic = New System.Windows.Forms.GroupBox()
        Me.txtCnvOpt = New System.Windows.Forms.TextBox()
        Me.lblCnvOpt = New System.Windows.Forms.Label()
        Me.chkOptLad = New System.Windows.Forms.CheckBox()
        Me.cboMPU = New System.Windows.Forms.ComboBox()
        Me.lblMPU = New System.Windows.Forms.Label()
        Me.fraMemo = New System.Windows.Forms.GroupBox()
        Me.TxtMemo = New System.Windows.Forms.TextBox()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.MenuStrip1.SuspendLayout()
        Me.fraBasic.SuspendLayout()
        Me.fraMemo.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ﾌｧｲﾙFToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(484, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ﾌｧｲﾙFToolStripMenuItem
        '
        Me.ﾌｧｲﾙFToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileOpen, Me.mnuFileSaveAs, Me.ToolStripMenuItem1, Me.mnuFileClose})
        Me.ﾌｧｲﾙFToolStripMenuItem.Name = "ﾌｧｲﾙFToolStripMenuItem"
        Me.ﾌｧｲﾙFToolStripMenuItem.Size = New System.Drawing.Size(57, 20)
        Me.ﾌｧｲﾙFToolStripMenuItem.Text = "ﾌｧｲﾙ(&F)"
        '
        'mnuFileOpen
        '
        Me.mnuFileOpen.Name = "mnuFileOpen"
        Me.mnuFileOpen.Size = New System.Drawing.Size(215, 22)
        Me.mnuFileOpen.Text = "変換条件をﾌｧｲﾙから読込(&O)"
        '
        'mnuFileSaveAs
        '
        Me.mnuFileSaveAs.Name = "mnuFileSaveAs"
        Me.mnuFileSaveAs.Size = New System.Drawing.Size(215, 22)
        Me.mnuFileSaveAs.Text = "変換条件をファイルに保存(&S)"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(212, 6)
        '
        'mnuFileClose
        '
        Me.mnuFileClose.Name = "mnuFileClose"
        Me.mnuFileClose.Size = New System.Drawing.Size(215, 22)
        Me.mnuFileClose.Text = "このｳｨﾝﾄﾞｳを閉じる(&C)"
        '
        'fraBasic
        '
        Me.fraBasic.Controls.Add(Me.txtCnvOpt)
        Me.fraBasic.Controls.Add(Me.lblCnvOpt)
        Me.fraBasic.Controls.Add(Me.chkOptLad)
        Me.fraBasic.Controls.Add(Me.cboMPU)
        Me.fraBasic.Controls.Add(Me.lblMPU)
        Me.fraBasic.Location = New System.Drawing.Point(8, 32)
        Me.fraBasic.Name = "fraBasic"
        Me.fraBasic.Size = New System.Drawing.Size(440, 96)
        Me.fraBasic.TabIndex = 1
        Me.fraBasic.TabStop = False
        Me.fraBasic.Text = "基本設定"
        '
        'txtCnvOpt
        '
        Me.txtCnvOpt.Location = New System.Drawing.Point(88, 64)
        Me.txtCnvOpt.Name = "txtCnvOpt"
        Me.txtCnvOpt.Size = New System.Drawing.Size(344, 19)
        Me.txtCnvOpt.TabIndex = 4
        '
        'lblCnvOpt
        '
        Me.lblCnvOpt.AutoSize = True
        Me.lblCnvOpt.Location = New System.Drawing.Point(8, 64)
        Me.lblCnvOpt.Name = "lblCnvOpt"
        Me.lblCnvOpt.Size = New System.Drawing.Size(72, 12)
        Me.lblCnvOpt.TabIndex = 3
        Me.lblCnvOpt.Text = "変換オプション"
        '
        'chkOptLad
        '
        Me.chkOptLad.AutoSize = True
        Me.chkOptLad.Location = New System.Drawing.Point(232, 24)
        Me.chkOptLad.Name = "chkOptLad"
        Me.chkOptLad.Size = New System.Drawing.Size(178, 16)
        Me.chkOptLad.TabIndex = 2
        Me.chkOptLad.Text = "元のラダー図形情報コメント出力"
        Me.chkOptLad.UseVisualStyleBackColor = True
        '
        'cboMPU
        '
        Me.cboMPU.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMPU.FormattingEnabled = True
        Me.cboMPU.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cboMPU.Items.AddRange(New Object() {"C言語", "C言語(Smallﾓﾃﾞﾙ)", "C言語(Largeﾓﾃﾞﾙ)", "命令語"})
        Me.cboMPU.Location = New System.Drawing.Point(88, 24)
        Me.cboMPU.Name = "cboMPU"
        Me.cboMPU.Size = New System.Drawing.Size(128, 20)
        Me.cboMPU.TabIndex = 1
        '
        'lblMPU
        '
        Me.lblMPU.AutoSize = True
        Me.lblMPU.Location = New System.Drawing.Point(16, 24)
        Me.lblMPU.Name = "lblMPU"
        Me.lblMPU.Size = New System.Drawing.Size(53, 12)
        Me.lblMPU.TabIndex = 0
        Me.lblMPU.Text = "変換言語"
        '
        'fraMemo
        '
        Me.fraMemo.Controls.Add(Me.TxtMemo)
        Me.fraMemo.Location = New System.Drawing.Point(8, 144)
        Me.fraMemo.Name = "fraMemo"
        Me.fraMemo.Size = New System.Drawing.Size(440, 56)
        Me.fraMemo.TabIndex = 2
        Me.fraMemo.TabStop = False
        Me.fraMemo.Text = "この変換条件のメモ"
        '
        'TxtMemo
        '
        Me.TxtMemo.Location = New System.Drawing.Point(16, 24)
        Me.TxtMemo.Name = "TxtMemo"
        Me.TxtMemo.Size = New System.Drawing.Size(416, 19)
        Me.TxtMemo.TabIndex = 0
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'frmCondition
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(484, 211)
        Me.Controls.Add(Me.fraMemo)
        Me.Controls.Add(Me.fraBasic)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCondition"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.fraBasic.ResumeLayout(False)
        Me.fraBasic.PerformLayout()
        Me.fraMemo.ResumeLayout(False)
        Me.fraMemo.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ﾌｧｲﾙFToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileSaveAs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFileClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents fraBasic As System.Windows.Forms.GroupBox
    Friend WithEvents cboMPU As System.Windows.Forms.ComboBox
    Friend WithEvents lblMPU As System.Windows.Forms.Label
    Friend WithEvents chkOptLad As System.Windows.Forms.CheckBox
    Friend WithEvents fraMemo As System.Windows.Forms.GroupBox
    Friend WithEvents TxtMemo As System.Windows.Forms.TextBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents lblCnvOpt As Label
    Friend WithEvents txtCnvOpt As TextBox
End Class
