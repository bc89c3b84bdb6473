''' <summary>
''' Dialog that collects an I/O address and a comment and returns them through shared globals: OK
''' stores the address normalized by NrmIOAdr and the comment from TrmHan12, while Cancel, Escape or
''' a fresh load leave the address empty so the caller can tell nothing was entered.
''' </summary>
Public Class frmInput

    Private Sub FrmInput_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = My.Application.Info.ProductName & " [ I/Oｺﾒﾝﾄ入力 ]"
        gAddrOfCmntInpBox = ""
    End Sub

    Private Sub CmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        Dim buf As String
        If NrmIOAdr(Trim(txtAddr.Text)) = "" Then
            MsgBox("Ｉ／Ｏ番号に誤りがあります。", MsgBoxStyle.Exclamation, Me.ProductName)
            Exit Sub
        End If
        If Trim(txtCmnt.Text) = "" Then
            MsgBox("コメントに誤りがあります。", MsgBoxStyle.Exclamation, Me.ProductName)
            Exit Sub
        End If
        ' If TrmHan12 yields an empty string, the dialog stays open with no message and sets no
        ' globals.
        buf = TrmHan12(txtCmnt.Text)
        If buf = "" Then
        Else
            gAddrOfCmntInpBox = NrmIOAdr(Trim(txtAddr.Text))
            gCmntOfCmntInpBox = buf
            Me.Close()
        End If
    End Sub

    Private Sub CmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        gAddrOfCmntInpBox = ""
        Me.Close()
    End Sub

    Private Sub frmInput_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            gAddrOfCmntInpBox = ""
            Me.Close()
        End If
    End Sub
End Class
