''' <summary>
''' Dialog that takes a W word address and a value, checks both, and returns them through the shared
''' globals gAddrOfWDInpBox and gDataOfWDInpBox; an empty address means nothing was accepted.
''' </summary>
Public Class frmWD
    Private Sub FrmWD_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = My.Application.Info.ProductName & " [ Wﾃﾞｰﾀ変更 ]"
        lblExp.Text = " ワードデータを変更します。" & vbCrLf &
                        "(W0～W7FF/0～65535 or $0～$FFFF)"
        ' Cleared on load so a caller sees an empty address unless a write passes validation.
        gAddrOfWDInpBox = ""
    End Sub

    Private Sub CmdWrite_Click(sender As Object, e As EventArgs) Handles cmdWrite.Click
        Dim strAddr As String
        Dim strData As String

        strAddr = NrmIOAdr(txtAddr.Text)
        strData = NrmCnst(txtData.Text)
        ' All three checks must pass; on failure the globals keep their previous values.
        If strAddr = "" Or Mid(strAddr, 1, 1) <> "W" Or NrmIOAdr2(strAddr) = "" Then
            MsgBox("Ｉ／Ｏ番号の書式に誤りがあります。", , Me.ProductName)
            Exit Sub
        End If
        If Not TestDecHex5Chars65535(strData) Then
            MsgBox("書込値の書式に誤りがあります。", , Me.ProductName)
            Exit Sub
        End If

        ' The form stays open after storing.
        gAddrOfWDInpBox = strAddr
        gDataOfWDInpBox = Val2(strData)

    End Sub

    Private Sub CmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        gAddrOfWDInpBox = ""
        Me.Close()
    End Sub

End Class
