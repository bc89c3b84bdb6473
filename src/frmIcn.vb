''' <summary>
''' Subscribes to its base class Load event with a handler that does nothing.
''' </summary>
Public Class frmIcn

    Private Sub FrmIcn_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
End Class
