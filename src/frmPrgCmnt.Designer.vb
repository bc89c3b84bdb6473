<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrgCmnt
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrgCmnt))
        Me.txtPrgCmnt = New System.Windows.Forms.TextBox()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.mnuClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCloseClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtPrgCmnt
        '
        Me.txtPrgCmnt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtPrgCmnt.Location = New System.Drawing.Point(0, 24)
        Me.txtPrgCmnt.Multiline = True
        Me.txtPrgCmnt.Name = "txtPrgCmnt"
        Me.txtPrgCmnt.ReadOnly = True
        Me.txtPrgCmnt.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtPrgCmnt.Size = New System.Drawing.Size(224, 177)
        Me.txtPrgCmnt.TabIndex = 0
        Me.txtPrgCmnt.TabStop = False
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuClose, Me.mnuEdit})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(224, 24)
        Me.MenuStrip1.TabIndex = 1
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'mnuClose
        '
        Me.mnuClose.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCloseClose})
        Me.mnuClose.Name = "mnuClose"
        Me.mnuClose.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.mnuClose.ShowShortcutKeys = False
        Me.mnuClose.Size = New System.Drawing.Size(64, 20)
        Me.mnuClose.Text = "閉じる(&C)"
        '
        'mnuCloseClose
        '
        Me.mnuCloseClose.Name = "mnuCloseClose"
        Me.mnuCloseClose.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.mnuCloseClose.ShowShortcutKeys = False
        Me.mnuCloseClose.Size = New System.Drawing.Size(175, 22)
        Me.mnuCloseClose.Text = "このｳｨﾝﾄﾞｳを閉じる(&C)"
        '
        'mnuEdit
        '
        Me.mnuEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEditEdit})
        Me.mnuEdit.Name = "mnuEdit"
        Me.mnuEdit.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
        Me.mnuEdit.ShowShortcutKeys = False
        Me.mnuEdit.Size = New System.Drawing.Size(81, 20)
        Me.mnuEdit.Text = "ｺﾒﾝﾄ編集(&E)"
        '
        'mnuEditEdit
        '
        Me.mnuEditEdit.Name = "mnuEditEdit"
        Me.mnuEditEdit.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
        Me.mnuEditEdit.ShowShortcutKeys = False
        Me.mnuEditEdit.Size = New System.Drawing.Size(129, 22)
        Me.mnuEditEdit.Text = "編集ﾓｰﾄﾞ(&E)"
        '
        'frmPrgCmnt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(224, 201)
        Me.Controls.Add(Me.txtPrgCmnt)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPrgCmnt"
        Me.Text = "frmPrgCmnt"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtPrgCmnt As System.Windows.Forms.TextBox
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCloseClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditEdit As System.Windows.Forms.ToolStripMenuItem
End Class
