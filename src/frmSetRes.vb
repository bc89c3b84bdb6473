''' <summary>
''' Dialog for picking an M address and whether to set or reset it. Each button validates the
''' address, then records it in shared globals with True for set or False for reset. The form stays
''' open so several changes can be entered, and Close clears the address before closing.
''' </summary>
Public Class frmSetRes
    Private Sub FrmSetRes_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = My.Application.Info.ProductName & " [ Mｾｯﾄ・ﾘｾｯﾄ ]"
        lblExp.Text = " データを変更します。" & vbCrLf & "(Ｍ０～Ｍ７ＦＦ)"
        gAddrOfSetResInpBox = ""
    End Sub

    Private Sub CmdSet_Click(sender As Object, e As EventArgs) Handles cmdSet.Click
        Dim buf As String
        buf = NrmIOAdr(txtAddr.Text)
        ' The address must normalize, start with M and also pass NrmIOAdr2, and the reset handler
        ' repeats this same check.
        If buf = "" Or Mid(buf, 1, 1) <> "M" Or NrmIOAdr2(buf) = "" Then
            MsgBox("Ｉ／Ｏ番号の書式に誤りがあります。", MsgBoxStyle.OkOnly, Me.ProductName)
            Exit Sub
        End If
        gAddrOfSetResInpBox = NrmIOAdr(txtAddr.Text)
        gDataOfSetResInpBox = True
    End Sub

    Private Sub CmdRes_Click(sender As Object, e As EventArgs) Handles cmdRes.Click
        Dim buf As String
        buf = NrmIOAdr(txtAddr.Text)
        If buf = "" Or Mid(buf, 1, 1) <> "M" Or NrmIOAdr2(buf) = "" Then
            MsgBox("Ｉ／Ｏ番号の書式に誤りがあります。", MsgBoxStyle.OkOnly, Me.ProductName)
            Exit Sub
        End If
        gAddrOfSetResInpBox = NrmIOAdr(txtAddr.Text)
        gDataOfSetResInpBox = False
    End Sub

    Private Sub CmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        gAddrOfSetResInpBox = ""
        Me.Close()
    End Sub
End Class
