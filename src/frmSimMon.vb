''' <summary>
''' Shows a monitor table of gMaxMonList + 1 rows, each built at load time from four runtime labels:
''' an I/O number, an equals sign, a data value and an elapsed value. Menu commands and clicks on a
''' number label register, replace or clear a row's I/O number. A row counts as free exactly when
''' its number label text is empty, and the add command relies on that to find a slot. Registered
''' rows get a cyan number background and free rows light gray. The label arrays are Public, so
''' other code can reach them, while this form itself only blanks the data and elapsed labels.
''' </summary>
Public Class frmSimMon

    ''' <summary>
    ''' The four arrays run in parallel and share one row index; after load each holds gMaxMonList +
    ''' 1 labels, because ReDim takes an upper bound rather than a count.
    ''' </summary>
    Public lblAddr() As Label
    Public lblEqul() As Label
    Public lblData() As Label
    Public lblKeik() As Label

    Private Sub FrmSimMon_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        '初期化

        'タイトル
        Me.Text = My.Application.Info.ProductName & " [ ﾓﾆﾀ ]"

        '==== 32点分のラベルを作成する ========================================

        '### アドレスラベル
        Dim lx As Integer

        ReDim lblAddr(gMaxMonList)
        For lx = 0 To gMaxMonList
            lblAddr(lx) = New Label()
            ' Only the number column gets a click handler, so clicks on the other three columns do
            ' nothing.
            AddHandler lblAddr(lx).Click, AddressOf lblAddr_Click
        Next lx

        'コントロール領域に追加
        Me.Controls.AddRange(lblAddr)

        '最初のラベルの位置(一カ所だけ)を設定
        lblAddr(0).Left = 16
        ' Only row 0 is placed here; the positioning loop below derives every other row from these
        ' coordinates, so a column is moved by changing row 0 alone.
        lblAddr(0).Top = 40

        '共通の設定(座標を除く)をする
        For lx = 0 To gMaxMonList
            ' The name is the bare row number so that lblAddr_Click can turn its sender back into
            ' an index with Val; the other columns use prefixed names instead.
            lblAddr(lx).Name = lx.ToString
            lblAddr(lx).Text = ""
            ' This height of 12 is read back later as the row pitch ifh.
            lblAddr(lx).Size = New System.Drawing.Size(40, 12)
            lblAddr(lx).TextAlign = ContentAlignment.TopCenter
            lblAddr(lx).BorderStyle = BorderStyle.None
            lblAddr(lx).BackColor = Color.LightGray
        Next

        '### イコールラベル
        ReDim lblEqul(gMaxMonList)
        For lx = 0 To gMaxMonList
            lblEqul(lx) = New Label()
        Next

        'コントロール領域に追加
        Me.Controls.AddRange(lblEqul)

        '最初のラベルの位置(一カ所だけ)を設定
        lblEqul(0).Left = 56
        lblEqul(0).Top = 40

        '共通の設定(座標を除く)をする
        For lx = 0 To gMaxMonList
            lblEqul(lx).Name = "lblEqul" & lx.ToString
            lblEqul(lx).Text = "="
            lblEqul(lx).Size = New System.Drawing.Size(11, 12)
            lblEqul(lx).TextAlign = ContentAlignment.TopCenter
            lblEqul(lx).BorderStyle = BorderStyle.None
        Next

        '### データラベル
        ReDim lblData(gMaxMonList)
        For lx = 0 To gMaxMonList
            lblData(lx) = New Label()
        Next

        'コントロール領域に追加
        Me.Controls.AddRange(lblData)

        '最初のラベルの位置(一カ所だけ)を設定
        lblData(0).Left = 62
        lblData(0).Top = 40

        '共通の設定(座標を除く)をする
        For lx = 0 To gMaxMonList
            lblData(lx).Name = "lblData" & lx.ToString
            ' Placeholder text; the final loop replaces it with "".
            lblData(lx).Text = "1"
            lblData(lx).Size = New System.Drawing.Size(48, 12)
            lblData(lx).TextAlign = ContentAlignment.TopCenter
            lblData(lx).BorderStyle = BorderStyle.None
        Next

        '### 経過値ラベル
        ReDim lblKeik(gMaxMonList)
        For lx = 0 To gMaxMonList
            lblKeik(lx) = New Label()
        Next

        'コントロール領域に追加
        Me.Controls.AddRange(lblKeik)

        '最初のラベルの位置(一カ所だけ)を設定
        lblKeik(0).Left = 110
        lblKeik(0).Top = 40

        '共通の設定(座標を除く)をする
        For lx = 0 To gMaxMonList
            lblKeik(lx).Name = "lblKeik" & lx.ToString
            lblKeik(lx).Text = "(12345)"
            lblKeik(lx).Size = New System.Drawing.Size(64, 12)
            lblKeik(lx).TextAlign = ContentAlignment.TopCenter
            lblKeik(lx).BorderStyle = BorderStyle.None
        Next

        '==== 32点分のラベルを作成する ========================================

        '### フォームの大きさ決定
        Dim ifw As Integer = lblKeik(0).Left - lblAddr(0).Left + lblKeik(0).Width
        ' Each row sits ifh + 1 pixels below the previous one, leaving a one-pixel gap: with
        ' height 12, row 0 is at Top 40, row 1 at 53 and row 2 at 66.
        Dim ifh As Integer = lblAddr(0).Height

        '### アドレスラベルで２段目以降を作成
        For lx = 0 To gMaxMonList
            '座標設定
            lblAddr(lx).Location = New System.Drawing.Point(lblAddr(0).Left, lblAddr(0).Top + (lx * ifh + lx))
            lblEqul(lx).Location = New System.Drawing.Point(lblEqul(0).Left, lblEqul(0).Top + (lx * ifh + lx))
            lblData(lx).Location = New System.Drawing.Point(lblData(0).Left, lblData(0).Top + (lx * ifh + lx))
            lblKeik(lx).Location = New System.Drawing.Point(lblKeik(0).Left, lblKeik(0).Top + (lx * ifh + lx))
        Next

        ' ラベルを見えるようにする
        For lx = 0 To gMaxMonList
            ' Every row starts out free and blank, with only the "=" separator showing.
            lblAddr(lx).Visible = True
            lblEqul(lx).Visible = True
            lblData(lx).Visible = True
            lblKeik(lx).Visible = True

            lblAddr(lx).Text = ""
            lblEqul(lx).Text = "="    ' デフォルトを"="とする
            lblData(lx).Text = ""
            lblKeik(lx).Text = ""
        Next

    End Sub

    Private Sub frmSimMon_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ' Restores a minimized monitor to normal size whenever it is activated.
        Me.WindowState = FormWindowState.Normal
    End Sub

    ''' <summary>
    ''' Hiding instead of closing keeps the form instance, so the registered numbers are still there
    ''' the next time it is shown.
    ''' </summary>
    Private Sub MnuCloseClose_Click(sender As Object, e As EventArgs) Handles mnuCloseClose.Click
        ' 閉じる(隠す)
        Me.Hide()
    End Sub

    Private Sub MnuNumIns_Click(sender As Object, e As EventArgs) Handles mnuNumIns.Click
        ' I/O番号の追加

        Dim lx As Integer
        Dim wAdrs As String

        ' 空いているI/Oアドレステーブル探す
        For lx = 0 To gMaxMonList
            ' Takes the first row whose number is empty, so registrations fill the table from the
            ' top.
            If lblAddr(lx).Text = "" Then
                ' 空きがあったら，名前入力する

                '現在の値を初期値としておく
                wAdrs = InputBox("登録するＩ／Ｏ番号を入力してください。", Me.ProductName, lblAddr(lx).Text)

                ' 正規化を試みる
                wAdrs = NrmIOAdr2(wAdrs)
                ' If NrmIOAdr2 returns "" (including when the input box is cancelled and returns
                ' ""), the slot stays empty and gray, so it is still free.
                lblAddr(lx).Text = wAdrs
                If wAdrs <> "" Then lblAddr(lx).BackColor = Color.Cyan
                Exit Sub
            End If
        Next lx

        'もう空きがない
        MsgBox("Ｉ／Ｏ番号を登録できません。Ｉ／Ｏ番号を削除してください。" & vbCrLf & _
               "(削除するＩ／Ｏ番号をクリックしてください。)", MsgBoxStyle.Exclamation, Me.ProductName)
        ' Reached only when no row has an empty number label.
        Exit Sub

    End Sub

    Private Sub MnuNumAllClear_Click(sender As Object, e As EventArgs) Handles mnuNumAllClear.Click
        ' 全Ｉ／Ｏ番号ｸﾘｱ

        Dim lx As Integer
        Dim okFlg As Boolean = False

        ' アドレス登録してあるか判定「さえ」すれば良い
        For lx = 0 To gMaxMonList
            ' The flag becomes True if any row holds a number, which is enough to offer the clear.
            If (lblAddr(lx).Text <> "") Then
                okFlg = True
            End If
        Next

        If okFlg = False Then
            'Iアドレスなし
            MsgBox("Ｉ／Ｏ番号はありません。", MsgBoxStyle.Exclamation, Me.ProductName)
            Exit Sub
        End If

        ' 更にチェック
        If (MsgBox("全Ｉ／Ｏ番号を消去します。",
                MsgBoxStyle.OkCancel + MsgBoxStyle.Exclamation,
                Me.ProductName) = vbOK) Then
            ' 初期化(View)
            For lx = 0 To gMaxMonList
                ' Clears the numbers, data and elapsed values of all rows; the data background is
                ' reset to White here, whereas lblAddr_Click resets it to the form's BackColor.
                lblAddr(lx).Text = ""
                lblAddr(lx).BackColor = Color.LightGray
                lblData(lx).Text = ""
                lblData(lx).BackColor = Color.White
                lblKeik(lx).Text = ""
            Next
        End If

    End Sub

    ''' <summary>
    ''' The input box is pre-filled with the row's current number. Pressing OK without changes
    ''' clears the row. Valid new text replaces it. Anything else leaves the row untouched.
    ''' </summary>
    Private Sub lblAddr_Click(sender As Object, e As EventArgs)
        '####################################################################################################
        ' I/O番号のラベルがクリックされた
        '####################################################################################################

        '=== 初期化 =======================================================================================
        Dim Addrs As String
        Dim wAdrs As String
        Dim wIdx As Integer

        ' クリックされたラベルのインデックスを取得する (名前に設定してあるから) [均等分割されているから出来る]
        wIdx = Val(CType(sender, Label).Name)

        ' 現在の登録Iアドレス
        Addrs = lblAddr(wIdx).Text

        ' 登録するIアドレスを入力
        wAdrs = InputBox("ここに登録するＩ／Ｏ番号を入力してください。" & vbCrLf & _
                        "(すでに登録してあるＩ／Ｏ番号を削除する場合は、このままＯＫボタンを押してください。)", Me.ProductName, Addrs)

        ' ラベルを元へ戻す + データエリアをクリア
        'OK-Case-1 : OK+Noplumed+OldAdrs
        If wAdrs = Addrs Then
            'OldAdrs & Noplumed
            '"Put"するラダーを元に戻す
            lblAddr(wIdx).Text = ""
            lblAddr(wIdx).BackColor = Color.LightGray
            lblData(wIdx).Text = ""
            lblKeik(wIdx).Text = ""
            ' Because the comparison is plain equality, cancelling on an already empty row also
            ' lands here and just blanks it again.
            lblData(wIdx).BackColor = Me.BackColor

            '終了
            Exit Sub
        Else
            'NewAdrs ' Or-Plumed
            If (wAdrs <> "") And (NrmIOAdr2(wAdrs) <> "") Then
                ' "Put"するラダーへセットする
                lblAddr(wIdx).Text = NrmIOAdr(wAdrs)

                ' 背景色更新
                lblAddr(wIdx).BackColor = Color.Cyan

                'データの表示をクリア
                lblData(wIdx).Text = ""
                ' A new number invalidates the shown values, so the data and elapsed labels are
                ' blanked along with it.
                lblKeik(wIdx).Text = ""

                'データの背景色を原状復帰
                lblData(wIdx).BackColor = Me.BackColor
            End If
            '終了
            Exit Sub
        End If
    End Sub
End Class
