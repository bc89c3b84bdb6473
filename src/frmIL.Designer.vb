<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmIL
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lstIL = New System.Windows.Forms.ListBox()
        Me.SuspendLayout()
        '
        'lstIL
        '
        Me.lstIL.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstIL.Name = "lstIL"
        Me.lstIL.TabIndex = 0
        '
        'frmIL
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(224, 301)
        Me.Controls.Add(Me.lstIL)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmIL"
        Me.ShowInTaskbar = False
        Me.Text = "frmIL"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lstIL As System.Windows.Forms.ListBox
End Class
