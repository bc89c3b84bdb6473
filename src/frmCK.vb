''' <summary>
''' Collects a counter I/O number and elapsed value and returns them through shared globals. Load
''' and Close empty gAddrOfCKInpBox, so an empty address afterwards means nothing was accepted.
''' Write sets both globals only after both checks pass, and leaves the dialog open.
''' </summary>
Public Class frmCK
    Private Sub FrmCK_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = My.Application.Info.ProductName & " [ ｶｳﾝﾀ経過値変更 ]"
        lblExp.Text = " カウンタ経過値を変更します。" & vbCrLf & "(Ｃ０～Ｃ７Ｆ，０～６５５３５)"
        gAddrOfCKInpBox = ""
    End Sub

    Private Sub CmdWrite_Click(sender As Object, e As EventArgs) Handles cmdWrite.Click
        Dim strAddr As String
        Dim strData As String

        strAddr = NrmIOAdr(txtAddr.Text)
        strData = NrmCnst(txtData.Text)
        ' The normalised address must be non-empty, start with "C" and pass NrmIOAdr2, or the
        ' globals stay unchanged.
        If strAddr = "" Or Mid(strAddr, 1, 1) <> "C" Or NrmIOAdr2(strAddr) = "" Then
            MsgBox("Ｉ／Ｏ番号の書式に誤りがあります。", , Me.ProductName)
            Exit Sub
        End If
        If Not TestDec5Chars65535(strData) Then
            MsgBox("経過値の書式に誤りがあります。", , Me.ProductName)
            Exit Sub
        End If

        gAddrOfCKInpBox = strAddr
        gDataOfCKInpBox = Val(strData)
    End Sub

    Private Sub CmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        gAddrOfCKInpBox = ""
        Me.Close()
    End Sub
End Class
