<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmIcn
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmIcn))
        Me.ICN_A = New System.Windows.Forms.Button()
        Me.ICN_B = New System.Windows.Forms.Button()
        Me.ICN_C = New System.Windows.Forms.Button()
        Me.ICN_L = New System.Windows.Forms.Button()
        Me.ICN_S = New System.Windows.Forms.Button()
        Me.ICN_0000 = New System.Windows.Forms.Button()
        Me.ICN_0001 = New System.Windows.Forms.Button()
        Me.ICN_0010 = New System.Windows.Forms.Button()
        Me.ICN_0011 = New System.Windows.Forms.Button()
        Me.ICN_0100 = New System.Windows.Forms.Button()
        Me.ICN_0101 = New System.Windows.Forms.Button()
        Me.ICN_0110 = New System.Windows.Forms.Button()
        Me.ICN_0111 = New System.Windows.Forms.Button()
        Me.ICN_1000 = New System.Windows.Forms.Button()
        Me.ICN_1001 = New System.Windows.Forms.Button()
        Me.ICN_1010 = New System.Windows.Forms.Button()
        Me.ICN_1011 = New System.Windows.Forms.Button()
        Me.ICN_1100 = New System.Windows.Forms.Button()
        Me.ICN_1101 = New System.Windows.Forms.Button()
        Me.ICN_1110 = New System.Windows.Forms.Button()
        Me.ICN_1111 = New System.Windows.Forms.Button()
        Me.ICN_AR = New System.Windows.Forms.Button()
        Me.ICN_BR = New System.Windows.Forms.Button()
        Me.ICN_CR = New System.Windows.Forms.Button()
        Me.ICN_LR = New System.Windows.Forms.Button()
        Me.ICN_SR = New System.Windows.Forms.Button()
        Me.ICN_0000R = New System.Windows.Forms.Button()
        Me.ICN_0001R = New System.Windows.Forms.Button()
        Me.ICN_0010R = New System.Windows.Forms.Button()
        Me.ICN_0011R = New System.Windows.Forms.Button()
        Me.ICN_0100R = New System.Windows.Forms.Button()
        Me.ICN_0101R = New System.Windows.Forms.Button()
        Me.ICN_0110R = New System.Windows.Forms.Button()
        Me.ICN_0111R = New System.Windows.Forms.Button()
        Me.ICN_1000R = New System.Windows.Forms.Button()
        Me.ICN_1001R = New System.Windows.Forms.Button()
        Me.ICN_1010R = New System.Windows.Forms.Button()
        Me.ICN_1011R = New System.Windows.Forms.Button()
        Me.ICN_1100R = New System.Windows.Forms.Button()
        Me.ICN_1101R = New System.Windows.Forms.Button()
        Me.ICN_1110R = New System.Windows.Forms.Button()
        Me.ICN_1111R = New System.Windows.Forms.Button()
        Me.ICN_ERR = New System.Windows.Forms.Button()
        Me.ICN_AG = New System.Windows.Forms.Button()
        Me.ICN_BG = New System.Windows.Forms.Button()
        Me.ICN_CG = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'ICN_A
        '
        Me.ICN_A.Image = CType(resources.GetObject("ICN_A.Image"), System.Drawing.Image)
        Me.ICN_A.Location = New System.Drawing.Point(7, 8)
        Me.ICN_A.Name = "ICN_A"
        Me.ICN_A.Size = New System.Drawing.Size(77, 69)
        Me.ICN_A.TabIndex = 0
        Me.ICN_A.Text = "ICN_A"
        Me.ICN_A.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ICN_A.UseVisualStyleBackColor = True
        '
        'ICN_B
        '
        Me.ICN_B.Image = CType(resources.GetObject("ICN_B.Image"), System.Drawing.Image)
        Me.ICN_B.Location = New System.Drawing.Point(90, 8)
        Me.ICN_B.Name = "ICN_B"
        Me.ICN_B.Size = New System.Drawing.Size(77, 69)
        Me.ICN_B.TabIndex = 1
        Me.ICN_B.Text = "ICN_B"
        Me.ICN_B.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ICN_B.UseVisualStyleBackColor = True
        '
        'ICN_C
        '
        Me.ICN_C.Image = CType(resources.GetObject("ICN_C.Image"), System.Drawing.Image)
        Me.ICN_C.Location = New System.Drawing.Point(173, 8)
        Me.ICN_C.Name = "ICN_C"
        Me.ICN_C.Size = New System.Drawing.Size(77, 69)
        Me.ICN_C.TabIndex = 2
        Me.ICN_C.Text = "ICN_C"
        Me.ICN_C.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ICN_C.UseVisualStyleBackColor = True
        '
        'ICN_L
        '
        Me.ICN_L.Image = CType(resources.GetObject("ICN_L.Image"), System.Drawing.Image)
        Me.ICN_L.Location = New System.Drawing.Point(256, 8)
        Me.ICN_L.Name = "ICN_L"
        Me.ICN_L.Size = New System.Drawing.Size(77, 69)
        Me.ICN_L.TabIndex = 3
        Me.ICN_L.Text = "ICN_L"
        Me.ICN_L.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ICN_L.UseVisualStyleBackColor = True
        '
        'ICN_S
        '
        Me.ICN_S.Image = CType(resources.GetObject("ICN_S.Image"), System.Drawing.Image)
        Me.ICN_S.Location = New System.Drawing.Point(339, 8)
        Me.ICN_S.Name = "ICN_S"
        Me.ICN_S.Size = New System.Drawing.Size(77, 69)
        Me.ICN_S.TabIndex = 4
        Me.ICN_S.Text = "ICN_S"
        Me.ICN_S.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ICN_S.UseVisualStyleBackColor = True
        '
        'ICN_0000
        '
        Me.ICN_0000.Image = CType(resources.GetObject("ICN_0000.Image"), System.Drawing.Image)
        Me.ICN_0000.Location = New System.Drawing.Point(7, 83)
        Me.ICN_0000.Name = "ICN_0000"
        Me.ICN_0000.Size = New System.Drawing.Size(77, 69)
        Me.ICN_0000.TabIndex = 5
        Me.ICN_0000.Text = "ICN_0000"
        Me.ICN_0000.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ICN_0000.UseVisualStyleBackColor = True
        '
        'ICN_0001
        '
        Me.ICN_0001.Image = CType(resources.GetObject("ICN_0001.Image"), System.Drawing.Image)
        Me.ICN_0001.Location = New System.Drawing.Point(90, 83)
        Me.ICN_0001.Name = "ICN_0001"
        Me.ICN_0001.Size = New System.Drawing.Size(77, 69)
        Me.ICN_0001.TabIndex = 6
        Me.ICN_0001.Text = "ICN_0001"
        Me.ICN_0001.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ICN_0001.UseVisualStyleBackColor = True
        '
        'ICN_0010
        '
        Me.ICN_0010.Image = CType(resources.GetObject("ICN_0010.Image"), System.Drawing.Image)
        Me.ICN_0010.Location = New System.Drawing.Point(173, 83)
        Me.ICN_0010.Name = "ICN_0010"
        Me.ICN_0010.Size = New System.Drawing.Size(77, 69)
        Me.ICN_0010.TabIndex = 7
        Me.ICN_0010.Text = "ICN_0010"
        Me.ICN_0010.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ICN_0010.UseVisualStyleBackColor = True
        '
        'ICN_0011
        '
        Me.ICN_0011.Image = CType(resources.GetObject("ICN_0011.Image"), System.Drawing.Image)
        Me.ICN_0011.Location = New System.Drawing.Point(256, 83)
        Me.ICN_0011.Name = "ICN_0011"
        Me.ICN_0011.Size = New System.Drawing.Size(77, 69)
        Me.ICN_0011.TabIndex = 8
        Me.ICN_0011.Text = "ICN_0011"
        Me.ICN_0011.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ICN_0011.UseVisualStyleBackColor = True
        '
        'ICN_0100
        '
        Me.ICN_0100.Image = CType(resources.GetObject("ICN_0100.Image"), System.Drawing.Image)
        Me.ICN_0100.Location = New System.Drawing.Point(339, 83)
        Me.ICN_0100.Name = "ICN_0100"
        Me.ICN_0100.Size = New System.Drawing.Size(77, 69)
        Me.ICN_0100.TabIndex = 9
        Me.ICN_0100.Text = "ICN_0100"
        Me.ICN_0100.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ICN_0100.UseVisualStyleBackColor = True
        '
        'ICN_0101
        '
        Me.ICN_0101.Image = CType(resources.GetObject("ICN_0101.Image"), System.Drawing.Image)
        Me.ICN_0101.Location = New System.Drawing.Point(422, 83)
        Me.ICN_0101.Name = "ICN_0101"
        Me.ICN_0101.Size = New System.Drawing.Size(77, 69)
        Me.ICN_0101.TabIndex = 10
        Me.ICN_0101.Text = "ICN_0101"
        Me.ICN_0101.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ICN_0101.UseVisualStyleBackColor = True
        '
        'ICN_0110
        '
        Me.ICN_0110.Image = CType(resources.GetObject("ICN_0110.Image"), System.Drawing.Image)
        Me.ICN_0110.Location = New System.Drawing.Point(505, 83)
        Me.ICN_0110.Name = "ICN_0110"
        Me.ICN_0110.Size = New System.Drawing.Size(77, 69)
        Me.ICN_0110.TabIndex = 11
        Me.ICN_0110.Text = "ICN_0110"
        Me.ICN_0110.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ICN_0110.UseVisualStyleBackColor = True
        '
        'ICN_0111
        '
        Me.ICN_0111.Image = CType(resources.GetObject("ICN_0111.Image"), System.Drawing.Image)
        Me.ICN_0111.Location = New System.Drawing.Point(588, 83)
        Me.ICN_0111.Name = "ICN_0111"
        Me.ICN_0111.Size = New System.Drawing.Size(77, 69)
        Me.ICN_0111.TabIndex = 12
        Me.ICN_0111.Text = "ICN_0111"
        Me.ICN_0111.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ICN_0111.UseVisualStyleBackColor = True
        '
        'ICN_1000
        '
        Me.ICN_1000.Image = CType(resources.GetObject("ICN_1000.Image"), System.Drawing.Image)
        Me.ICN_1000.Location = New System.Drawing.Point(7, 158)
        Me.ICN_1000.Name = "ICN_1000"
        Me.ICN_1000.Size = New System.Drawing.Size(77, 69)
        Me.ICN_1000.TabIndex = 20
        Me.ICN_1000.Text = "ICN_1000"
        Me.ICN_1000.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ICN_1000.UseVisualStyleBackColor = True
        '
        'ICN_1001
        '
        Me.ICN_1001.Image = CType(resources.GetObject("ICN_1001.Image"), System.Drawing.Image)
        Me.ICN_1001.Location = New System.Drawing.Point(90, 158)
        Me.ICN_1001.Name = "ICN_1001"
        Me.ICN_1001.Size = New System.Drawing.Size(77, 69)
        Me.ICN_1001.TabIndex = 19
        Me.ICN_1001.Text = "ICN_1001"
        Me.ICN_1001.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ICN_1001.UseVisualStyleBackColor = True
        '
        'ICN_1010
        '
        Me.ICN_1010.Image = CType(resources.GetObject("ICN_1010.Image"), System.Drawing.Image)
        Me.ICN_1010.Location = New System.Drawing.Point(173, 158)
        Me.ICN_1010.Name = "ICN_1010"
        Me.ICN_1010.Size = New System.Drawing.Size(77, 69)
        Me.ICN_1010.TabIndex = 18
        Me.ICN_1010.Text = "ICN_1010"
        Me.ICN_1010.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ICN_1010.UseVisualStyleBackColor = True
        '
        'ICN_1011
        '
        Me.ICN_1011.Image = CType(resources.GetObject("ICN_1011.Image"), System.Drawing.Image)
        Me.ICN_1011.Location = New System.Drawing.Point(256, 158)
        Me.ICN_1011.Name = "ICN_1011"
        Me.ICN_1011.Size = New System.Drawing.Size(77, 69)
        Me.ICN_1011.TabIndex = 17
        Me.ICN_1011.Text = "ICN_1011"
        Me.ICN_1011.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ICN_1011.UseVisualStyleBackColor = True
        '
        'ICN_1100
        '
        Me.ICN_1100.Image = CType(resources.GetObject("ICN_1100.Image"), System.Drawing.Image)
        Me.ICN_1100.Location = New System.Drawing.Point(339, 158)
        Me.ICN_1100.Name = "ICN_1100"
        Me.ICN_1100.Size = New System.Drawing.Size(77, 69)
        Me.ICN_1100.TabIndex = 16
        Me.ICN_1100.Text = "ICN_1100"
        Me.ICN_1100.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ICN_1100.UseVisualStyleBackColor = True
        '
        'ICN_1101
        '
        Me.ICN_1101.Image = CType(resources.GetObject("ICN_1101.Image"), System.Drawing.Image)
        Me.ICN_1101.Location = New System.Drawing.Point(422, 158)
        Me.ICN_1101.Name = "ICN_1101"
        Me.ICN_1101.Size = New System.Drawing.Size(77, 69)
        Me.ICN_1101.TabIndex = 15
        Me.ICN_1101.Text = "ICN_1101"
        Me.ICN_1101.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ICN_1101.UseVisualStyleBackColor = True
        '
        'ICN_1110
        '
        Me.ICN_1110.Image = CType(resources.GetObject("ICN_1110.Image"), System.Drawing.Image)
        Me.ICN_1110.Location = New System.Drawing.Point(505, 158)
        Me.ICN_1110.Name = "ICN_1110"
        Me.ICN_1110.Size = New System.Drawing.Size(77, 69)
        Me.ICN_1110.TabIndex = 14
        Me.ICN_1110.Text = "ICN_1110"
        Me.ICN_1110.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ICN_1110.UseVisualStyleBackColor = True
        '
        'ICN_1111
        '
        Me.ICN_1111.Image = CType(resources.GetObject("ICN_1111.Image"), System.Drawing.Image)
        Me.ICN_1111.Location = New System.Drawing.Point(588, 158)
        Me.ICN_1111.Name = "ICN_1111"
        Me.ICN_1111.Size = New System.Drawing.Size(77, 69)
        Me.ICN_1111.TabIndex = 13
        Me.ICN_1111.Text = "ICN_1111"
        Me.ICN_1111.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ICN_1111.UseVisualStyleBackColor = True
        '
        'ICN_AR
        '
        Me.ICN_AR.Image = CType(resources.GetObject("ICN_AR.Image"), System.Drawing.Image)
        Me.ICN_AR.Location = New System.Drawing.Point(7, 233)
        Me.ICN_AR.Name = "ICN_AR"
        Me.ICN_AR.Size = New System.Drawing.Size(77, 69)
        Me.ICN_AR.TabIndex = 21
        Me.ICN_AR.Text = "ICN_AR"
        Me.ICN_AR.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ICN_AR.UseVisualStyleBackColor = True
        '
        'ICN_BR
        '
        Me.ICN_BR.Image = CType(resources.GetObject("ICN_BR.Image"), System.Drawing.Image)
        Me.ICN_BR.Location = New System.Drawing.Point(90, 233)
        Me.ICN_BR.Name = "ICN_BR"
        Me.ICN_BR.Size = New System.Drawing.Size(77, 69)
        Me.ICN_BR.TabIndex = 22
        Me.ICN_BR.Text = "ICN_BR"
        Me.ICN_BR.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ICN_BR.UseVisualStyleBackColor = True
        '
        'ICN_CR
        '
        Me.ICN_CR.Image = CType(resources.GetObject("ICN_CR.Image"), System.Drawing.Image)
        Me.ICN_CR.Location = New System.Drawing.Point(173, 233)
        Me.ICN_CR.Name = "ICN_CR"
        Me.ICN_CR.Size = New System.Drawing.Size(77, 69)
        Me.ICN_CR.TabIndex = 23
        Me.ICN_CR.Text = "ICN_CR"
        Me.ICN_CR.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ICN_CR.UseVisualStyleBackColor = True
        '
        'ICN_LR
        '
        Me.ICN_LR.Image = CType(resources.GetObject("ICN_LR.Image"), System.Drawing.Image)
        Me.ICN_LR.Location = New System.Drawing.Point(256, 233)
        Me.ICN_LR.Name = "ICN_LR"
        Me.ICN_LR.Size = New System.Drawing.Size(77, 69)
        Me.ICN_LR.TabIndex = 24
        Me.ICN_LR.Text = "ICN_LR"
        Me.ICN_LR.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ICN_LR.UseVisualStyleBackColor = True
        '
        'ICN_SR
        '
        Me.ICN_SR.Image = CType(resources.GetObject("ICN_SR.Image"), System.Drawing.Image)
        Me.ICN_SR.Location = New System.Drawing.Point(339, 233)
        Me.ICN_SR.Name = "ICN_SR"
        Me.ICN_SR.Size = New System.Drawing.Size(77, 69)
        Me.ICN_SR.TabIndex = 25
        Me.ICN_SR.Text = "ICN_SR"
        Me.ICN_SR.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ICN_SR.UseVisualStyleBackColor = True
        '
        'ICN_0000R
        '
        Me.ICN_0000R.Image = CType(resources.GetObject("ICN_0000R.Image"), System.Drawing.Image)
        Me.ICN_0000R.Location = New System.Drawing.Point(7, 308)
        Me.ICN_0000R.Name = "ICN_0000R"
        Me.ICN_0000R.Size = New System.Drawing.Size(77, 69)
        Me.ICN_0000R.TabIndex = 33
        Me.ICN_0000R.Text = "ICN_0000R"
        Me.ICN_0000R.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ICN_0000R.UseVisualStyleBackColor = True
        '
        'ICN_0001R
        '
        Me.ICN_0001R.Image = CType(resources.GetObject("ICN_0001R.Image"), System.Drawing.Image)
        Me.ICN_0001R.Location = New System.Drawing.Point(90, 308)
        Me.ICN_0001R.Name = "ICN_0001R"
        Me.ICN_0001R.Size = New System.Drawing.Size(77, 69)
        Me.ICN_0001R.TabIndex = 32
        Me.ICN_0001R.Text = "ICN_0001R"
        Me.ICN_0001R.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ICN_0001R.UseVisualStyleBackColor = True
        '
        'ICN_0010R
        '
        Me.ICN_0010R.Image = CType(resources.GetObject("ICN_0010R.Image"), System.Drawing.Image)
        Me.ICN_0010R.Location = New System.Drawing.Point(173, 308)
        Me.ICN_0010R.Name = "ICN_0010R"
        Me.ICN_0010R.Size = New System.Drawing.Size(77, 69)
        Me.ICN_0010R.TabIndex = 31
        Me.ICN_0010R.Text = "ICN_0010R"
        Me.ICN_0010R.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ICN_0010R.UseVisualStyleBackColor = True
        '
        'ICN_0011R
        '
        Me.ICN_0011R.Image = CType(resources.GetObject("ICN_0011R.Image"), System.Drawing.Image)
        Me.ICN_0011R.Location = New System.Drawing.Point(256, 308)
        Me.ICN_0011R.Name = "ICN_0011R"
        Me.ICN_0011R.Size = New System.Drawing.Size(77, 69)
        Me.ICN_0011R.TabIndex = 30
        Me.ICN_0011R.Text = "ICN_0011R"
        Me.ICN_0011R.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ICN_0011R.UseVisualStyleBackColor = True
        '
        'ICN_0100R
        '
        Me.ICN_0100R.Image = CType(resources.GetObject("ICN_0100R.Image"), System.Drawing.Image)
        Me.ICN_0100R.Location = New System.Drawing.Point(339, 308)
        Me.ICN_0100R.Name = "ICN_0100R"
        Me.ICN_0100R.Size = New System.Drawing.Size(77, 69)
        Me.ICN_0100R.TabIndex = 29
        Me.ICN_0100R.Text = "ICN_0100R"
        Me.ICN_0100R.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ICN_0100R.UseVisualStyleBackColor = True
        '
        'ICN_0101R
        '
        Me.ICN_0101R.Image = CType(resources.GetObject("ICN_0101R.Image"), System.Drawing.Image)
        Me.ICN_0101R.Location = New System.Drawing.Point(422, 308)
        Me.ICN_0101R.Name = "ICN_0101R"
        Me.ICN_0101R.Size = New System.Drawing.Size(77, 69)
        Me.ICN_0101R.TabIndex = 28
        Me.ICN_0101R.Text = "ICN_0101R"
        Me.ICN_0101R.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ICN_0101R.UseVisualStyleBackColor = True
        '
        'ICN_0110R
        '
        Me.ICN_0110R.Image = CType(resources.GetObject("ICN_0110R.Image"), System.Drawing.Image)
        Me.ICN_0110R.Location = New System.Drawing.Point(505, 308)
        Me.ICN_0110R.Name = "ICN_0110R"
        Me.ICN_0110R.Size = New System.Drawing.Size(77, 69)
        Me.ICN_0110R.TabIndex = 27
        Me.ICN_0110R.Text = "ICN_0110R"
        Me.ICN_0110R.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ICN_0110R.UseVisualStyleBackColor = True
        '
        'ICN_0111R
        '
        Me.ICN_0111R.Image = CType(resources.GetObject("ICN_0111R.Image"), System.Drawing.Image)
        Me.ICN_0111R.Location = New System.Drawing.Point(588, 308)
        Me.ICN_0111R.Name = "ICN_0111R"
        Me.ICN_0111R.Size = New System.Drawing.Size(77, 69)
        Me.ICN_0111R.TabIndex = 26
        Me.ICN_0111R.Text = "ICN_0111R"
        Me.ICN_0111R.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ICN_0111R.UseVisualStyleBackColor = True
        '
        'ICN_1000R
        '
        Me.ICN_1000R.Image = CType(resources.GetObject("ICN_1000R.Image"), System.Drawing.Image)
        Me.ICN_1000R.Location = New System.Drawing.Point(7, 383)
        Me.ICN_1000R.Name = "ICN_1000R"
        Me.ICN_1000R.Size = New System.Drawing.Size(77, 69)
        Me.ICN_1000R.TabIndex = 41
        Me.ICN_1000R.Text = "ICN_1000R"
        Me.ICN_1000R.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ICN_1000R.UseVisualStyleBackColor = True
        '
        'ICN_1001R
        '
        Me.ICN_1001R.Image = CType(resources.GetObject("ICN_1001R.Image"), System.Drawing.Image)
        Me.ICN_1001R.Location = New System.Drawing.Point(90, 383)
        Me.ICN_1001R.Name = "ICN_1001R"
        Me.ICN_1001R.Size = New System.Drawing.Size(77, 69)
        Me.ICN_1001R.TabIndex = 40
        Me.ICN_1001R.Text = "ICN_1001R"
        Me.ICN_1001R.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ICN_1001R.UseVisualStyleBackColor = True
        '
        'ICN_1010R
        '
        Me.ICN_1010R.Image = CType(resources.GetObject("ICN_1010R.Image"), System.Drawing.Image)
        Me.ICN_1010R.Location = New System.Drawing.Point(173, 383)
        Me.ICN_1010R.Name = "ICN_1010R"
        Me.ICN_1010R.Size = New System.Drawing.Size(77, 69)
        Me.ICN_1010R.TabIndex = 39
        Me.ICN_1010R.Text = "ICN_1010R"
        Me.ICN_1010R.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ICN_1010R.UseVisualStyleBackColor = True
        '
        'ICN_1011R
        '
        Me.ICN_1011R.Image = CType(resources.GetObject("ICN_1011R.Image"), System.Drawing.Image)
        Me.ICN_1011R.Location = New System.Drawing.Point(256, 383)
        Me.ICN_1011R.Name = "ICN_1011R"
        Me.ICN_1011R.Size = New System.Drawing.Size(77, 69)
        Me.ICN_1011R.TabIndex = 38
        Me.ICN_1011R.Text = "ICN_1011R"
        Me.ICN_1011R.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ICN_1011R.UseVisualStyleBackColor = True
        '
        'ICN_1100R
        '
        Me.ICN_1100R.Image = CType(resources.GetObject("ICN_1100R.Image"), System.Drawing.Image)
        Me.ICN_1100R.Location = New System.Drawing.Point(339, 383)
        Me.ICN_1100R.Name = "ICN_1100R"
        Me.ICN_1100R.Size = New System.Drawing.Size(77, 69)
        Me.ICN_1100R.TabIndex = 37
        Me.ICN_1100R.Text = "ICN_1100R"
        Me.ICN_1100R.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ICN_1100R.UseVisualStyleBackColor = True
        '
        'ICN_1101R
        '
        Me.ICN_1101R.Image = CType(resources.GetObject("ICN_1101R.Image"), System.Drawing.Image)
        Me.ICN_1101R.Location = New System.Drawing.Point(422, 383)
        Me.ICN_1101R.Name = "ICN_1101R"
        Me.ICN_1101R.Size = New System.Drawing.Size(77, 69)
        Me.ICN_1101R.TabIndex = 36
        Me.ICN_1101R.Text = "ICN_1101R"
        Me.ICN_1101R.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ICN_1101R.UseVisualStyleBackColor = True
        '
        'ICN_1110R
        '
        Me.ICN_1110R.Image = CType(resources.GetObject("ICN_1110R.Image"), System.Drawing.Image)
        Me.ICN_1110R.Location = New System.Drawing.Point(505, 383)
        Me.ICN_1110R.Name = "ICN_1110R"
        Me.ICN_1110R.Size = New System.Drawing.Size(77, 69)
        Me.ICN_1110R.TabIndex = 35
        Me.ICN_1110R.Text = "ICN_1110R"
        Me.ICN_1110R.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ICN_1110R.UseVisualStyleBackColor = True
        '
        'ICN_1111R
        '
        Me.ICN_1111R.Image = CType(resources.GetObject("ICN_1111R.Image"), System.Drawing.Image)
        Me.ICN_1111R.Location = New System.Drawing.Point(588, 383)
        Me.ICN_1111R.Name = "ICN_1111R"
        Me.ICN_1111R.Size = New System.Drawing.Size(77, 69)
        Me.ICN_1111R.TabIndex = 34
        Me.ICN_1111R.Text = "ICN_1111R"
        Me.ICN_1111R.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ICN_1111R.UseVisualStyleBackColor = True
        '
        'ICN_ERR
        '
        Me.ICN_ERR.Image = CType(resources.GetObject("ICN_ERR.Image"), System.Drawing.Image)
        Me.ICN_ERR.Location = New System.Drawing.Point(7, 458)
        Me.ICN_ERR.Name = "ICN_ERR"
        Me.ICN_ERR.Size = New System.Drawing.Size(77, 69)
        Me.ICN_ERR.TabIndex = 45
        Me.ICN_ERR.Text = "ICN_ERR"
        Me.ICN_ERR.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ICN_ERR.UseVisualStyleBackColor = True
        '
        'ICN_AG
        '
        Me.ICN_AG.Image = CType(resources.GetObject("ICN_AG.Image"), System.Drawing.Image)
        Me.ICN_AG.Location = New System.Drawing.Point(90, 458)
        Me.ICN_AG.Name = "ICN_AG"
        Me.ICN_AG.Size = New System.Drawing.Size(77, 69)
        Me.ICN_AG.TabIndex = 44
        Me.ICN_AG.Text = "ICN_AG"
        Me.ICN_AG.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ICN_AG.UseVisualStyleBackColor = True
        '
        'ICN_BG
        '
        Me.ICN_BG.Image = CType(resources.GetObject("ICN_BG.Image"), System.Drawing.Image)
        Me.ICN_BG.Location = New System.Drawing.Point(173, 458)
        Me.ICN_BG.Name = "ICN_BG"
        Me.ICN_BG.Size = New System.Drawing.Size(77, 69)
        Me.ICN_BG.TabIndex = 43
        Me.ICN_BG.Text = "ICN_BG"
        Me.ICN_BG.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ICN_BG.UseVisualStyleBackColor = True
        '
        'ICN_CG
        '
        Me.ICN_CG.Image = CType(resources.GetObject("ICN_CG.Image"), System.Drawing.Image)
        Me.ICN_CG.Location = New System.Drawing.Point(256, 458)
        Me.ICN_CG.Name = "ICN_CG"
        Me.ICN_CG.Size = New System.Drawing.Size(77, 69)
        Me.ICN_CG.TabIndex = 42
        Me.ICN_CG.Text = "ICN_CG"
        Me.ICN_CG.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ICN_CG.UseVisualStyleBackColor = True
        '
        'frmIcn
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(679, 533)
        Me.Controls.Add(Me.ICN_ERR)
        Me.Controls.Add(Me.ICN_AG)
        Me.Controls.Add(Me.ICN_BG)
        Me.Controls.Add(Me.ICN_CG)
        Me.Controls.Add(Me.ICN_1000R)
        Me.Controls.Add(Me.ICN_1001R)
        Me.Controls.Add(Me.ICN_1010R)
        Me.Controls.Add(Me.ICN_1011R)
        Me.Controls.Add(Me.ICN_1100R)
        Me.Controls.Add(Me.ICN_1101R)
        Me.Controls.Add(Me.ICN_1110R)
        Me.Controls.Add(Me.ICN_1111R)
        Me.Controls.Add(Me.ICN_0000R)
        Me.Controls.Add(Me.ICN_0001R)
        Me.Controls.Add(Me.ICN_0010R)
        Me.Controls.Add(Me.ICN_0011R)
        Me.Controls.Add(Me.ICN_0100R)
        Me.Controls.Add(Me.ICN_0101R)
        Me.Controls.Add(Me.ICN_0110R)
        Me.Controls.Add(Me.ICN_0111R)
        Me.Controls.Add(Me.ICN_SR)
        Me.Controls.Add(Me.ICN_LR)
        Me.Controls.Add(Me.ICN_CR)
        Me.Controls.Add(Me.ICN_BR)
        Me.Controls.Add(Me.ICN_AR)
        Me.Controls.Add(Me.ICN_1000)
        Me.Controls.Add(Me.ICN_1001)
        Me.Controls.Add(Me.ICN_1010)
        Me.Controls.Add(Me.ICN_1011)
        Me.Controls.Add(Me.ICN_1100)
        Me.Controls.Add(Me.ICN_1101)
        Me.Controls.Add(Me.ICN_1110)
        Me.Controls.Add(Me.ICN_1111)
        Me.Controls.Add(Me.ICN_0111)
        Me.Controls.Add(Me.ICN_0110)
        Me.Controls.Add(Me.ICN_0101)
        Me.Controls.Add(Me.ICN_0100)
        Me.Controls.Add(Me.ICN_0011)
        Me.Controls.Add(Me.ICN_0010)
        Me.Controls.Add(Me.ICN_0001)
        Me.Controls.Add(Me.ICN_0000)
        Me.Controls.Add(Me.ICN_S)
        Me.Controls.Add(Me.ICN_L)
        Me.Controls.Add(Me.ICN_C)
        Me.Controls.Add(Me.ICN_B)
        Me.Controls.Add(Me.ICN_A)
        Me.Name = "frmIcn"
        Me.Text = "(このウィンドウは表示しません)"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ICN_A As Button
    Friend WithEvents ICN_B As Button
    Friend WithEvents ICN_C As Button
    Friend WithEvents ICN_L As Button
    Friend WithEvents ICN_S As Button
    Friend WithEvents ICN_0000 As Button
    Friend WithEvents ICN_0001 As Button
    Friend WithEvents ICN_0010 As Button
    Friend WithEvents ICN_0011 As Button
    Friend WithEvents ICN_0100 As Button
    Friend WithEvents ICN_0101 As Button
    Friend WithEvents ICN_0110 As Button
    Friend WithEvents ICN_0111 As Button
    Friend WithEvents ICN_1000 As Button
    Friend WithEvents ICN_1001 As Button
    Friend WithEvents ICN_1010 As Button
    Friend WithEvents ICN_1011 As Button
    Friend WithEvents ICN_1100 As Button
    Friend WithEvents ICN_1101 As Button
    Friend WithEvents ICN_1110 As Button
    Friend WithEvents ICN_1111 As Button
    Friend WithEvents ICN_AR As Button
    Friend WithEvents ICN_BR As Button
    Friend WithEvents ICN_CR As Button
    Friend WithEvents ICN_LR As Button
    Friend WithEvents ICN_SR As Button
    Friend WithEvents ICN_0000R As Button
    Friend WithEvents ICN_0001R As Button
    Friend WithEvents ICN_0010R As Button
    Friend WithEvents ICN_0011R As Button
    Friend WithEvents ICN_0100R As Button
    Friend WithEvents ICN_0101R As Button
    Friend WithEvents ICN_0110R As Button
    Friend WithEvents ICN_0111R As Button
    Friend WithEvents ICN_1000R As Button
    Friend WithEvents ICN_1001R As Button
    Friend WithEvents ICN_1010R As Button
    Friend WithEvents ICN_1011R As Button
    Friend WithEvents ICN_1100R As Button
    Friend WithEvents ICN_1101R As Button
    Friend WithEvents ICN_1110R As Button
    Friend WithEvents ICN_1111R As Button
    Friend WithEvents ICN_ERR As Button
    Friend WithEvents ICN_AG As Button
    Friend WithEvents ICN_BG As Button
    Friend WithEvents ICN_CG As Button
End Class
