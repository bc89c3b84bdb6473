<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCmnt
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCmnt))
        Me.lstCmnt = New System.Windows.Forms.ListBox()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.mnuClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCloseClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditIns = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditCng = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditDel = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEditClearAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEditSpecial = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEditImport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditExport = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lstCmnt
        '
        Me.lstCmnt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstCmnt.FormattingEnabled = True
        Me.lstCmnt.ItemHeight = 12
        Me.lstCmnt.Location = New System.Drawing.Point(0, 24)
        Me.lstCmnt.Name = "lstCmnt"
        Me.lstCmnt.Size = New System.Drawing.Size(368, 129)
        Me.lstCmnt.Sorted = True
        Me.lstCmnt.TabIndex = 0
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuClose, Me.mnuEdit})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(368, 24)
        Me.MenuStrip1.TabIndex = 1
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'mnuClose
        '
        Me.mnuClose.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCloseClose})
        Me.mnuClose.Name = "mnuClose"
        Me.mnuClose.Size = New System.Drawing.Size(64, 20)
        Me.mnuClose.Text = "閉じる(&C)"
        '
        'mnuCloseClose
        '
        Me.mnuCloseClose.Name = "mnuCloseClose"
        Me.mnuCloseClose.Size = New System.Drawing.Size(184, 22)
        Me.mnuCloseClose.Text = "このｳｨﾝﾄﾞｳを閉じる(&Q)"
        '
        'mnuEdit
        '
        Me.mnuEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEditIns, Me.mnuEditCng, Me.mnuEditDel, Me.ToolStripMenuItem1, Me.mnuEditClearAll, Me.ToolStripMenuItem2, Me.mnuEditSpecial, Me.ToolStripMenuItem3, Me.mnuEditImport, Me.mnuEditExport})
        Me.mnuEdit.Name = "mnuEdit"
        Me.mnuEdit.Size = New System.Drawing.Size(81, 20)
        Me.mnuEdit.Text = "ｺﾒﾝﾄ編集(&E)"
        '
        'mnuEditIns
        '
        Me.mnuEditIns.Name = "mnuEditIns"
        Me.mnuEditIns.ShortcutKeys = System.Windows.Forms.Keys.Insert
        Me.mnuEditIns.Size = New System.Drawing.Size(218, 22)
        Me.mnuEditIns.Text = "ｺﾒﾝﾄの追加(&C)"
        '
        'mnuEditCng
        '
        Me.mnuEditCng.Name = "mnuEditCng"
        Me.mnuEditCng.Size = New System.Drawing.Size(218, 22)
        Me.mnuEditCng.Text = "ｺﾒﾝﾄの変更(&C)"
        '
        'mnuEditDel
        '
        Me.mnuEditDel.Name = "mnuEditDel"
        Me.mnuEditDel.ShortcutKeys = System.Windows.Forms.Keys.Delete
        Me.mnuEditDel.Size = New System.Drawing.Size(218, 22)
        Me.mnuEditDel.Text = "ｺﾒﾝﾄの削除(&D)"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(215, 6)
        '
        'mnuEditClearAll
        '
        Me.mnuEditClearAll.Name = "mnuEditClearAll"
        Me.mnuEditClearAll.Size = New System.Drawing.Size(218, 22)
        Me.mnuEditClearAll.Text = "全ｺﾒﾝﾄｸﾘｱ(&A)"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(215, 6)
        '
        'mnuEditSpecial
        '
        Me.mnuEditSpecial.Name = "mnuEditSpecial"
        Me.mnuEditSpecial.Size = New System.Drawing.Size(218, 22)
        Me.mnuEditSpecial.Text = "特殊ﾒﾓﾘのｺﾒﾝﾄの追加(&S)"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(215, 6)
        '
        'mnuEditImport
        '
        Me.mnuEditImport.Name = "mnuEditImport"
        Me.mnuEditImport.Size = New System.Drawing.Size(218, 22)
        Me.mnuEditImport.Text = "CSV形式のｺﾒﾝﾄのｲﾝﾎﾟｰﾄ(&M)"
        '
        'mnuEditExport
        '
        Me.mnuEditExport.Name = "mnuEditExport"
        Me.mnuEditExport.Size = New System.Drawing.Size(218, 22)
        Me.mnuEditExport.Text = "CSV形式のｺﾒﾝﾄのｴｸｽﾎﾟｰﾄ(&E)"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'frmCmnt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(368, 153)
        Me.Controls.Add(Me.lstCmnt)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCmnt"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lstCmnt As ListBox
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents mnuClose As ToolStripMenuItem
    Friend WithEvents mnuCloseClose As ToolStripMenuItem
    Friend WithEvents mnuEdit As ToolStripMenuItem
    Friend WithEvents mnuEditIns As ToolStripMenuItem
    Friend WithEvents mnuEditCng As ToolStripMenuItem
    Friend WithEvents mnuEditDel As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As ToolStripSeparator
    Friend WithEvents mnuEditClearAll As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As ToolStripSeparator
    Friend WithEvents mnuEditSpecial As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As ToolStripSeparator
    Friend WithEvents mnuEditImport As ToolStripMenuItem
    Friend WithEvents mnuEditExport As ToolStripMenuItem
    Friend WithEvents SaveFileDialog1 As SaveFileDialog
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
End Class
