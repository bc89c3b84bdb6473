Public Class frmIL

    Private Sub FrmIL_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = My.Application.Info.ProductName.ToString & " [ 命令語表示 ]"
    End Sub
End Class
