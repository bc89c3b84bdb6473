<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmCK
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.lblExp = New System.Windows.Forms.Label()
        Me.lblAddr = New System.Windows.Forms.Label()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.cmdWrite = New System.Windows.Forms.Button()
        Me.txtData = New System.Windows.Forms.TextBox()
        Me.lblData = New System.Windows.Forms.Label()
        Me.txtAddr = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'lblExp
        '
        Me.lblExp.AutoSize = True
        Me.lblExp.Location = New System.Drawing.Point(8, 8)
        Me.lblExp.Name = "lblExp"
        Me.lblExp.Size = New System.Drawing.Size(91, 12)
        Me.lblExp.TabIndex = 0
        Me.lblExp.Text = "(メッセージを表示)"
        '
        'lblAddr
        '
        Me.lblAddr.AutoSize = True
        Me.lblAddr.Location = New System.Drawing.Point(8, 32)
        Me.lblAddr.Name = "lblAddr"
        Me.lblAddr.Size = New System.Drawing.Size(64, 12)
        Me.lblAddr.TabIndex = 3
        Me.lblAddr.Text = "カウンタ番号"
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(128, 56)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(64, 24)
        Me.cmdClose.TabIndex = 12
        Me.cmdClose.Text = "閉じる"
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'cmdWrite
        '
        Me.cmdWrite.Location = New System.Drawing.Point(40, 56)
        Me.cmdWrite.Name = "cmdWrite"
        Me.cmdWrite.Size = New System.Drawing.Size(64, 24)
        Me.cmdWrite.TabIndex = 11
        Me.cmdWrite.Text = "書込(&W)"
        Me.cmdWrite.UseVisualStyleBackColor = True
        '
        'txtData
        '
        Me.txtData.Location = New System.Drawing.Point(168, 32)
        Me.txtData.Name = "txtData"
        Me.txtData.Size = New System.Drawing.Size(56, 19)
        Me.txtData.TabIndex = 10
        '
        'lblData
        '
        Me.lblData.AutoSize = True
        Me.lblData.Location = New System.Drawing.Point(128, 32)
        Me.lblData.Name = "lblData"
        Me.lblData.Size = New System.Drawing.Size(41, 12)
        Me.lblData.TabIndex = 9
        Me.lblData.Text = "経過値"
        '
        'txtAddr
        '
        Me.txtAddr.Location = New System.Drawing.Point(72, 32)
        Me.txtAddr.Name = "txtAddr"
        Me.txtAddr.Size = New System.Drawing.Size(56, 19)
        Me.txtAddr.TabIndex = 8
        '
        'frmCK
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(238, 88)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdWrite)
        Me.Controls.Add(Me.txtData)
        Me.Controls.Add(Me.lblData)
        Me.Controls.Add(Me.txtAddr)
        Me.Controls.Add(Me.lblAddr)
        Me.Controls.Add(Me.lblExp)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCK"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblExp As System.Windows.Forms.Label
    Friend WithEvents lblAddr As System.Windows.Forms.Label
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdWrite As System.Windows.Forms.Button
    Friend WithEvents txtData As System.Windows.Forms.TextBox
    Friend WithEvents lblData As System.Windows.Forms.Label
    Friend WithEvents txtAddr As System.Windows.Forms.TextBox
End Class
