''' <summary>
''' On load, the caption becomes the product name plus an instruction-view label.
''' </summary>
Public Class frmIL

    Private Sub FrmIL_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = My.Application.Info.ProductName & " [ 命令語表示 ]"
    End Sub
End Class
