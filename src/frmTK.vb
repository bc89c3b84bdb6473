''' <summary>
''' Takes a timer address and a new elapsed value, checks both, and only then publishes them through
''' gAddrOfTKInpBox and gDataOfTKInpBox; the address is reset to "" on load and on close.
''' </summary>
Public Class frmTK

    Private Sub FrmTK_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        '初期化

        ' タイトル
        Me.Text = My.Application.Info.ProductName & " [ ﾀｲﾏ経過値変更 ]"

        ' ちょっとした説明
        lblExp.Text = " タイマ経過値を変更します。" + Chr(13) + Chr(10) + "(Ｔ０～Ｔ７Ｆ，０～６５５３５)"

        ' ダミーラダー　タイマ経過値変更用　(T***,**,,,,)
        gAddrOfTKInpBox = ""

    End Sub

    Private Sub CmdWrite_Click(sender As Object, e As EventArgs) Handles cmdWrite.Click
        '書込（タイマ経過値）

        ' アドレスの正規化
        Dim adrs As String = NrmIOAdr(txtAddr.Text)

        ' データの正規化
        Dim dat As String = NrmCnst(txtData.Text)

        ' アドレスのチェック（とりあえず）
        If ((adrs = "") Or (Mid(adrs, 1, 1) <> "T") Or (NrmIOAdr2(adrs) = "")) Then
            ' The normalized address must be non-empty, start with "T" and also pass NrmIOAdr2.
            MsgBox("Ｉ／Ｏ番号の書式に誤りがあります。", vbOKOnly, Me.ProductName)
            Exit Sub
        End If

        ' データの妥当性チェック
        If (Not TestDec5Chars65535(dat)) Then
            MsgBox("経過値の書式に誤りがあります。", vbOKOnly, Me.ProductName)
            Exit Sub
        End If

        ' コマンドライン経由，ダミーラダーの入力ボックスへ渡し，ポップアップさせます
        gAddrOfTKInpBox = adrs
        ' Val turns the string, already checked by TestDec5Chars65535, into its number.
        gDataOfTKInpBox = Val(dat)

    End Sub

    Private Sub CmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        '閉じる
        gAddrOfTKInpBox = ""
        Me.Close()
    End Sub

End Class
