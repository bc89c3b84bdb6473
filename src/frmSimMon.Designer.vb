<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSimMon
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSimMon))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCloseClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNum = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNumIns = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNumAllClear = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.mnuClose, Me.mnuNum})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(238, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(12, 20)
        '
        'mnuClose
        '
        Me.mnuClose.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCloseClose})
        Me.mnuClose.Name = "mnuClose"
        Me.mnuClose.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Q), System.Windows.Forms.Keys)
        Me.mnuClose.Size = New System.Drawing.Size(64, 20)
        Me.mnuClose.Text = "閉じる(&C)"
        '
        'mnuCloseClose
        '
        Me.mnuCloseClose.Name = "mnuCloseClose"
        Me.mnuCloseClose.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.Q), System.Windows.Forms.Keys)
        Me.mnuCloseClose.ShowShortcutKeys = False
        Me.mnuCloseClose.Size = New System.Drawing.Size(177, 22)
        Me.mnuCloseClose.Text = "このｳｨﾝﾄﾞｳを閉じる(&Q)"
        '
        'mnuNum
        '
        Me.mnuNum.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNumIns, Me.mnuNumAllClear})
        Me.mnuNum.Name = "mnuNum"
        Me.mnuNum.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.mnuNum.Size = New System.Drawing.Size(101, 20)
        Me.mnuNum.Text = "I/O番号編集(&N)"
        '
        'mnuNumIns
        '
        Me.mnuNumIns.Name = "mnuNumIns"
        Me.mnuNumIns.ShortcutKeys = System.Windows.Forms.Keys.Insert
        Me.mnuNumIns.Size = New System.Drawing.Size(182, 22)
        Me.mnuNumIns.Text = "I/O番号の追加(&I)"
        '
        'mnuNumAllClear
        '
        Me.mnuNumAllClear.Name = "mnuNumAllClear"
        Me.mnuNumAllClear.Size = New System.Drawing.Size(182, 22)
        Me.mnuNumAllClear.Text = "全I/O番号ｸﾘｱ(&A)"
        '
        'frmSimMon
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(238, 478)
        Me.ControlBox = False
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "frmSimMon"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCloseClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNum As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNumIns As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNumAllClear As System.Windows.Forms.ToolStripMenuItem
End Class
