' Shows the shared program comment read-only at first, and the Edit menu makes it editable. On
' closing, changed text is written back to gPrgCmnt and gCngLadPrgFlag is raised, while unchanged
' text leaves the flag untouched.
Imports System.ComponentModel
Public Class frmPrgCmnt

    Private Sub FrmPrgCmnt_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = My.Application.Info.ProductName & " [ ﾌﾟﾛｸﾞﾗﾑｺﾒﾝﾄ ] 読出ﾓｰﾄﾞ"
        Me.txtPrgCmnt.Text = gPrgCmnt
        Me.txtPrgCmnt.ReadOnly = True
        ' Enabled stays true so the read-only text can still be selected and scrolled.
        Me.txtPrgCmnt.Enabled = True
    End Sub

    Private Sub MnuEditEdit_Click(sender As Object, e As EventArgs) Handles mnuEditEdit.Click
        Me.Text = My.Application.Info.ProductName & " [ ﾌﾟﾛｸﾞﾗﾑｺﾒﾝﾄ ] 編集ﾓｰﾄﾞ"
        Me.txtPrgCmnt.ReadOnly = False
    End Sub

    Private Sub MnuCloseClose_Click(sender As Object, e As EventArgs) Handles mnuCloseClose.Click
        Me.Close()
    End Sub

    Private Sub frmPrgCmnt_Closing(sender As Object, e As CancelEventArgs) Handles MyBase.Closing
        If gPrgCmnt = Me.txtPrgCmnt.Text Then
        Else
            gPrgCmnt = Me.txtPrgCmnt.Text
            gCngLadPrgFlag = True
        End If
    End Sub

    Private Sub TxtPrgCmnt_TextChanged(sender As Object, e As EventArgs) Handles txtPrgCmnt.TextChanged

    End Sub
End Class
