' Menu handlers for the ladder editor form. They place and clear symbols in the 7×7 edit buffer
' mEditBuf, whose element (0,0) also carries the cursor in CsrX/CsrY. They move the view through
' the ladder rows in mLadPrg, convert the ladder to IL and target code, and start or stop the
' simulator. mEditMode gates the handlers: cell-clearing needs mode 1 or 2, while navigation and
' simulator dialogs need mode 0. Conversion always runs CnvLadPrgToILPrg, then ChkSynILPrg, and
' for saving also CnvILPrgToAsmPrg, mapping any error back to a ladder row before redrawing with
' DspLadPrg.
Option Strict Off
Option Explicit On
#Region "frmLadder"
Partial Public Class frmLadder
    Inherits System.Windows.Forms.Form
    'ラダープログラム格納変数
    'アセンブラプログラム格納変数
    '編集モード
    '実行制御
    '------------------------------------------------------------------------------
    'Name   :SubIONo_Click
    'Func   :I/O入力ダイアログボックスの表示
    '------------------------------------------------------------------------------
    'ファンクション制御
    Private Sub SubIONo_Click()
        Dim wAdr As String
        Dim wBuf As String
        Dim wOrder As String
        Dim wData As String
        'MOV,NOT,XCH,DECとPSHの命令名は編集できない
        wBuf = mEditBuf(mEditBuf(0, 0).CsrX, mEditBuf(0, 0).CsrY).Addr
        ' MCS, MCR and END in the coil column (6) take no operand, so no dialog is shown for them;
        ' that path returns without redrawing.
        If (wBuf = "[MCS]" Or wBuf = "[MCR]" Or wBuf = "[END]") And _
            mEditBuf(0, 0).CsrX = 6 Then
            MsgBox("これは、Ｉ/Ｏ番号の付かない命令です", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly)
            Return
        End If
        '設定値の入力可否の確認
        wOrder = Mid(wBuf, 1, 5)
        wData = Trim(Mid(wBuf, 6))
        If wOrder = "[SET]" Or wOrder = "[RES]" Then
            ' StrConv Narrow turns full-width input into half-width, so "Ｍ１０" is handled the same
            ' as "M10".
            wData = StrConv(InputBox("Ｉ/Ｏ番号を入力してください。" & vbCrLf & vbCrLf & _
                                     "書式" & vbCrLf & _
                                     " ・Ｍ０～Ｍ７ＦＦ", _
                                     My.Application.Info.ProductName & " [ I/O番号 ]", wData), VbStrConv.Narrow)
            '設定値の入力
            If wData = "" Then
                DspEdtBuf()
                Return
            End If
            '設定値の正規化
            wData = NrmIOAdr(wData)
            If wData = "" Then
                MsgBox("Ｉ/Ｏ番号に誤りがあります。", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, My.Application.Info.ProductName)
                DspEdtBuf()
                Return
            End If
            '設定値の表示
            mEditBuf(mEditBuf(0, 0).CsrX, mEditBuf(0, 0).CsrY).Addr = wOrder & Space(1) & wData
            DspEdtBuf()
            Return
        End If
        If wOrder = "[CLR]" Then
            ' CLR follows the same steps as SET/RES; only the prompt differs, naming the C range.
            wData = StrConv(InputBox("Ｉ/Ｏ番号を入力してください。" & vbCrLf & vbCrLf & _
                                     "書式" & vbCrLf & _
                                     " ・Ｃ０～Ｃ７Ｆ", _
                                     My.Application.Info.ProductName & " [ I/O番号 ]", wData), VbStrConv.Narrow)
            '設定値の入力
            If wData = "" Then
                DspEdtBuf()
                Return
            End If
            '設定値の正規化
            wData = NrmIOAdr(wData)
            If wData = "" Then
                MsgBox("Ｉ/Ｏ番号に誤りがあります。", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, My.Application.Info.ProductName)
                DspEdtBuf()
                Return
            End If
            '設定値の表示
            mEditBuf(mEditBuf(0, 0).CsrX, mEditBuf(0, 0).CsrY).Addr = wOrder & Space(1) & wData
            DspEdtBuf()
            Return
        End If
        'MOV,NOT,XCHとDECの命令名と１語のＰＳＨ命令は変更できない
        If mEditBuf(mEditBuf(0, 0).CsrX, mEditBuf(0, 0).CsrY).Sym = "C" Then
            wBuf = StrConv(InputBox("Ｉ/Ｏ番号(と設定値または引数)を入力してください。" & vbCrLf & vbCrLf & _
                                     "書式" & vbCrLf & _
                                     " ・Ｍ０～Ｍ７ＦＦ" & vbCrLf & _
                                     " ・Ｓ０～Ｓ７Ｆ" & vbCrLf & _
                                     " ・Ｔ０～Ｔ７Ｆ+空白+０～６５５３５" & vbCrLf & _
                                     " ・Ｃ０～Ｃ７Ｆ+空白+０～６５５３５" & vbCrLf & vbCrLf & _
                                     "（Largeモデルの場合、一部のＳに引数が付きます）" & vbCrLf & _
                                     " ・Ｓ２０+空白+Ｍ０～Ｍ７ＦＦ" & vbCrLf & _
                                     " ・Ｓ３０|Ｓ３２|Ｓ３４|Ｓ３５+空白+Ｗ０～Ｗ７ＦＦ" & vbCrLf & _
                                     " ・Ｓ３１|Ｓ３３+空白+０～６５５３５" & vbCrLf & _
                                     " ・Ｓ３１|Ｓ３３+空白+＄０～＄ＦＦＦＦ", _
                                     My.Application.Info.ProductName & " [ I/O番号 ]", wBuf), VbStrConv.Narrow)
            '設定値の入力
            If wBuf = "" Then
                DspEdtBuf()
                Return
            End If
            'Ｉ/Ｏ番号に対する設定値の分離と正規化
            wAdr = NrmIOAdr(Read1stWord(wBuf))
            If wAdr = "" Then
                MsgBox("Ｉ/Ｏ番号に誤りがあります。", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, My.Application.Info.ProductName)
                DspEdtBuf()
                Return
            End If
            '引数の取得＋設定値（引数）の存在チェック
            wData = Read2ndWord(wBuf)
            ' With no second word, only the address is stored and any earlier argument is dropped.
            If wData = "" Then
                mEditBuf(mEditBuf(0, 0).CsrX, mEditBuf(0, 0).CsrY).Addr = wAdr
                DspEdtBuf()
                Return
            End If
            ' NrmCnst returning "" means the argument was rejected; the cell then keeps its
            ' previous contents.
            wData = NrmCnst(wData)
            If wData = "" Then
                MsgBox("設定値(引数)に誤りがあります。", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, My.Application.Info.ProductName)
                DspEdtBuf()
                Return
            End If
            '設定値の表示
            mEditBuf(mEditBuf(0, 0).CsrX, mEditBuf(0, 0).CsrY).Addr = wAdr & Space(1) & wData
            DspEdtBuf()
            Return
        End If
        'Ｉ/Ｏ番号の入力
        wAdr = StrConv(InputBox("Ｉ/Ｏ番号を入力してください。" & vbCrLf & vbCrLf & _
                                 "書式" & vbCrLf & _
                                 " ・Ｍ０～Ｍ７ＦＦ" & vbCrLf & _
                                 " ・Ｓ０～Ｓ７Ｆ" & vbCrLf & _
                                 " ・Ｔ０～Ｃ７Ｆ" & vbCrLf & _
                                 " ・Ｃ０～Ｃ７Ｆ", _
                        My.Application.Info.ProductName & " [ I/O番号 ]", wBuf), VbStrConv.Narrow)
        wAdr = Read1stWord(wAdr)
        If wAdr = "" Then
            DspEdtBuf()
            Return
        End If
        'Ｉ/Ｏ番号に対する設定値の分離と正規化
        wAdr = NrmIOAdr(wAdr)
        If wAdr = "" Then
            MsgBox("Ｉ/Ｏ番号に誤りがあります。", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, My.Application.Info.ProductName)
            DspEdtBuf()
            Return
        End If
        ' Only this path moves the cursor one cell to the right after storing, so consecutive
        ' contacts can be entered in a row.
        mEditBuf(mEditBuf(0, 0).CsrX, mEditBuf(0, 0).CsrY).Addr = wAdr
        CsrRight(mEditBuf)
        '設定値の表示
        DspEdtBuf()
    End Sub
    ''' <summary>
    ''' Forces the cursor into the coil column, turns the cell into a coil with its right side set
    ''' to "R", and writes the "[CLR] " tag. It then opens the CLR operand prompt through
    ''' SubIONo_Click. The redraw before the prompt shows the new tag while the dialog is open.
    ''' </summary>
    Private Sub MnuSymCntClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSymCntClear.Click
        'パラメータ設定
        mEditBuf(0, 0).CsrX = 6
        mEditBuf(mEditBuf(0, 0).CsrX, mEditBuf(0, 0).CsrY).Sym = "C"
        mEditBuf(mEditBuf(0, 0).CsrX, mEditBuf(0, 0).CsrY).Right = "R"
        mEditBuf(mEditBuf(0, 0).CsrX, mEditBuf(0, 0).CsrY).Addr = "[CLR] "
        '設定値の表示
        DspEdtBuf()
        'シンボルの設定値（Ｉ/Ｏ番号）が表示する
        SubIONo_Click()
    End Sub
    ''' <summary>
    ''' Same sequence as the CLR handler but with the "[SET] " tag, so SubIONo_Click shows the
    ''' M-range prompt.
    ''' </summary>
    Private Sub MnuSymSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSymSet.Click
        'パラメータ設定
        mEditBuf(0, 0).CsrX = 6
        mEditBuf(mEditBuf(0, 0).CsrX, mEditBuf(0, 0).CsrY).Sym = "C"
        mEditBuf(mEditBuf(0, 0).CsrX, mEditBuf(0, 0).CsrY).Right = "R"
        mEditBuf(mEditBuf(0, 0).CsrX, mEditBuf(0, 0).CsrY).Addr = "[SET] "
        '設定値の表示
        DspEdtBuf()
        'シンボルの設定値（Ｉ/Ｏ番号）が表示する
        SubIONo_Click()
    End Sub
    ''' <summary>
    ''' Same sequence as the SET handler with the "[RES] " tag.
    ''' </summary>
    Private Sub MnuSymRes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSymRes.Click
        'パラメータ設定
        mEditBuf(0, 0).CsrX = 6
        mEditBuf(mEditBuf(0, 0).CsrX, mEditBuf(0, 0).CsrY).Sym = "C"
        mEditBuf(mEditBuf(0, 0).CsrX, mEditBuf(0, 0).CsrY).Right = "R"
        mEditBuf(mEditBuf(0, 0).CsrX, mEditBuf(0, 0).CsrY).Addr = "[RES] "
        '設定値の表示
        DspEdtBuf()
        'シンボルの設定値（Ｉ/Ｏ番号）が表示する
        SubIONo_Click()
    End Sub
    ''' <summary>
    ''' MCS is stored without a trailing space or operand prompt, because it takes no I/O number.
    ''' </summary>
    Private Sub MnuSymMCS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSymMCS.Click
        'パラメータ設定
        mEditBuf(0, 0).CsrX = 6
        mEditBuf(mEditBuf(0, 0).CsrX, mEditBuf(0, 0).CsrY).Sym = "C"
        mEditBuf(mEditBuf(0, 0).CsrX, mEditBuf(0, 0).CsrY).Right = "R"
        mEditBuf(mEditBuf(0, 0).CsrX, mEditBuf(0, 0).CsrY).Addr = "[MCS]"
        '設定値の表示
        DspEdtBuf()
    End Sub
    ''' <summary>
    ''' Stores MCR in the coil column of the cursor row; like MCS, it gets no operand prompt.
    ''' </summary>
    Private Sub MnuSymMCR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSymMCR.Click
        'パラメータ設定
        mEditBuf(0, 0).CsrX = 6
        mEditBuf(mEditBuf(0, 0).CsrX, mEditBuf(0, 0).CsrY).Sym = "C"
        mEditBuf(mEditBuf(0, 0).CsrX, mEditBuf(0, 0).CsrY).Right = "R"
        mEditBuf(mEditBuf(0, 0).CsrX, mEditBuf(0, 0).CsrY).Addr = "[MCR]"
        '設定値の表示
        DspEdtBuf()
    End Sub
    ''' <summary>
    ''' Stores END in the coil column of the cursor row, with no operand prompt.
    ''' </summary>
    Private Sub MnuSymEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSymEnd.Click
        'パラメータ設定
        mEditBuf(0, 0).CsrX = 6
        mEditBuf(mEditBuf(0, 0).CsrX, mEditBuf(0, 0).CsrY).Sym = "C"
        mEditBuf(mEditBuf(0, 0).CsrX, mEditBuf(0, 0).CsrY).Right = "R"
        mEditBuf(mEditBuf(0, 0).CsrX, mEditBuf(0, 0).CsrY).Addr = "[END]"
        '設定値の表示
        DspEdtBuf()
    End Sub
    ''' <summary>
    ''' Empties the cursor cell back to Sym "S" with no right link or address. Its left link is left
    ''' as it is.
    ''' </summary>
    Private Sub MnuSymClearCell_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSymClearCell.Click
        '編集モードがおかしい場合は，何もしないでリターン
        If mEditMode <> 1 And mEditMode <> 2 Then
            Return
        End If
        'パラメータ設定
        mEditBuf(mEditBuf(0, 0).CsrX, mEditBuf(0, 0).CsrY).Sym = "S"
        mEditBuf(mEditBuf(0, 0).CsrX, mEditBuf(0, 0).CsrY).Right = "N"
        mEditBuf(mEditBuf(0, 0).CsrX, mEditBuf(0, 0).CsrY).Addr = ""
        ' The right neighbour's Left flag is cleared too, so the link between the two cells is
        ' removed from both sides. Column 6 is the last column of the 0–6 grid and has no
        ' neighbour to update.
        If mEditBuf(0, 0).CsrX <> 6 Then
            mEditBuf(mEditBuf(0, 0).CsrX + 1, mEditBuf(0, 0).CsrY).Left = "N"
        End If
        '設定値の表示
        DspEdtBuf()
    End Sub
    ''' <summary>
    ''' Removes the vertical link from the cursor cell down to the cell below. It does nothing in
    ''' column 0 or on row 6, which has no row beneath it in the 0–6 grid.
    ''' </summary>
    Private Sub MnuSymClearLeftDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSymClearLeftDown.Click
        '編集モードがおかしい場合は，何もしないでリターン
        If (mEditMode <> 1 And mEditMode <> 2) Or _
           mEditBuf(0, 0).CsrX = 0 Or _
           mEditBuf(0, 0).CsrY = 6 Then
            Return
        End If
        'パラメータ設定
        mEditBuf(mEditBuf(0, 0).CsrX, mEditBuf(0, 0).CsrY).Down = "N"
        mEditBuf(mEditBuf(0, 0).CsrX, mEditBuf(0, 0).CsrY + 1).Up = "N"
        '設定値の表示
        DspEdtBuf()
    End Sub
    ''' <summary>
    ''' Resets all 49 cells of the edit buffer and returns the cursor to the top-left cell.
    ''' </summary>
    Private Sub MnuSymClearScr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSymClearScr.Click
        Dim wScanX, wScanY As Integer
        '編集モードがおかしい場合は，何もしないでリターン
        If mEditMode <> 1 And mEditMode <> 2 Then
            Return
        End If
        'パラメータ設定
        For wScanY = 0 To 6
            For wScanX = 0 To 6
                mEditBuf(wScanX, wScanY).Sym = "S"
                mEditBuf(wScanX, wScanY).Up = "N"
                mEditBuf(wScanX, wScanY).Down = "N"
                mEditBuf(wScanX, wScanY).Left = "N"
                mEditBuf(wScanX, wScanY).Right = "N"
                mEditBuf(wScanX, wScanY).Addr = ""
            Next wScanX
        Next wScanY
        ' DrawLeftLineOnScr runs after the reset loop, because the loop would otherwise overwrite
        ' whatever it sets in the buffer.
        DrawLeftLineOnScr(mEditBuf)
        ' CsrX/CsrY are separate from the fields the loop clears, so the cursor has to be reset
        ' here explicitly.
        mEditBuf(0, 0).CsrX = 0
        mEditBuf(0, 0).CsrY = 0
        '設定値の表示
        DspEdtBuf()
    End Sub
    ''' <summary>
    ''' Moves to the start of the previous circuit. NowCircTop gives the first row of the circuit
    ''' that contains a given row.
    ''' </summary>
    Private Sub MnuDispPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDispPrev.Click
        '編集モードがおかしい場合は，何もしないでリターン
        If mEditMode <> 0 Then
            Return
        End If
        '開始行番号にアクセス
        If NowCircTop(mLadPrg, mLastLadPrg, mCsrLadPrg) = 0 Then
            mCsrLadPrg = 0
        Else
            ' Step to the row just above the current circuit's top, then take the top of the
            ' circuit containing that row. Example: the cursor is at 12 in a circuit starting at
            ' 10; row 9 belongs to a circuit starting at 5, so the cursor becomes 5.
            mCsrLadPrg = NowCircTop(mLadPrg, mLastLadPrg, mCsrLadPrg) - 1
            mCsrLadPrg = NowCircTop(mLadPrg, mLastLadPrg, mCsrLadPrg)
        End If
        mViewLadPrg = mCsrLadPrg
        ' As in every jump in this file, the view starts at the new cursor row and mSelLadPrg is
        ' reset to -1.
        mSelLadPrg = -1
        DspLadPrg()             '設定値の表示
    End Sub
    Private Sub MnuDispNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDispNext.Click
        '編集モードがおかしい場合は，何もしないでリターン
        If mEditMode <> 0 Then
            Return
        End If
        '次のコイルにアクセス
        mCsrLadPrg = NextCircTop(mLadPrg, mCsrLadPrg, mLastLadPrg)
        mViewLadPrg = mCsrLadPrg
        mSelLadPrg = -1
        DspLadPrg()             '設定値の表示
    End Sub
    Private Sub MnuDispTop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDispTop.Click
        '編集モードがおかしい場合は，何もしないでリターン
        If mEditMode <> 0 Then
            Return
        End If
        '先頭行へアクセス
        mCsrLadPrg = 0
        mViewLadPrg = mCsrLadPrg
        mSelLadPrg = -1
        DspLadPrg()             '設定値の表示
    End Sub
    Private Sub MnuDispLast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDispLast.Click
        '編集モードがおかしい場合は，何もしないでリターン
        If mEditMode <> 0 Then
            Return
        End If
        '最終行へアクセス
        mCsrLadPrg = mLastLadPrg
        mViewLadPrg = mCsrLadPrg
        mSelLadPrg = -1
        DspLadPrg()             '設定値の表示
    End Sub
    ''' <summary>
    ''' Jumps to a row number typed by the user. The input must be at most five characters, and the
    ''' number must lie in 0..mLastLadPrg.
    ''' </summary>
    Private Sub MnuDispLineNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDispLineNo.Click
        Dim wLineNo As String
        Dim wPos As Long
        '編集モードがおかしい場合は，何もしないでリターン
        If mEditMode <> 0 Then
            Return
        End If
        '指定行番号にアクセス
        wLineNo = InputBox("行番号を入力してください。", My.Application.Info.ProductName)
        ' The length limit keeps the number at most 99999, so the CLng/CInt conversions below
        ' cannot overflow.
        If Len(wLineNo) > 5 Then
            MsgBox("指定された行番号はありません。", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, My.Application.Info.ProductName)
            Return
        End If
        wPos = CLng(Val(wLineNo))
        ' Val returns 0 for text such as "abc", so a zero result is accepted only when the trimmed
        ' text is literally "0". Example: "12" succeeds if mLastLadPrg ≥ 12; "-3" fails the range
        ' test.
        If (wPos <> 0 Or Trim(wLineNo) = "0") And 0 <= wPos And wPos <= mLastLadPrg Then
            mCsrLadPrg = CInt(wPos)
            mViewLadPrg = mCsrLadPrg
            mSelLadPrg = -1
            DspLadPrg()
        Else
            MsgBox("指定された行番号はありません。", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, My.Application.Info.ProductName)
        End If
    End Sub
    ''' <summary>
    ''' Scrolls the view back to the cursor row without moving the cursor.
    ''' </summary>
    Private Sub MnuDispCursor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDispCursor.Click
        '編集モードがおかしい場合は，何もしないでリターン
        If mEditMode <> 0 Then
            Return
        End If
        'カーソルにアクセス
        mViewLadPrg = mCsrLadPrg
        mSelLadPrg = -1
        DspLadPrg()             '設定値の表示
    End Sub
    Private Sub MnuDispIONo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDispIONo.Click
        ' Static keeps the last searched address, so the next search dialog opens with it as the
        ' default.
        Static wWorkIO As String
        Dim wLadY, wLadX As Integer
        '指定Iコイルにアクセス
        wWorkIO = NrmIOAdr(InputBox("Ｉ/Ｏ番号を入力してください。", _
                            My.Application.Info.ProductName, wWorkIO))
        ' Searches all seven columns. It scans first from the row after the cursor up to
        ' mLastLadPrg-1, then wraps to rows 0 through the cursor. Repeated searches therefore step
        ' through each occurrence and cycle around.
        For wLadY = mCsrLadPrg + 1 To mLastLadPrg - 1
            For wLadX = 0 To 6
                If wWorkIO <> "" And PickOutIONumber(mLadPrg(wLadX, wLadY).Addr) = wWorkIO Then
                    mCsrLadPrg = wLadY
                    ' The view starts at the top of the found row's circuit, so the whole circuit
                    ' is shown with the cursor on the matching row.
                    mViewLadPrg = NowCircTop(mLadPrg, mLastLadPrg, mCsrLadPrg)
                    mSelLadPrg = -1
                    DspLadPrg()         '設定値の表示
                    Return
                End If
            Next wLadX
        Next wLadY
        For wLadY = 0 To mCsrLadPrg
            For wLadX = 0 To 6
                If wWorkIO <> "" And PickOutIONumber(mLadPrg(wLadX, wLadY).Addr) = wWorkIO Then
                    mCsrLadPrg = wLadY
                    mViewLadPrg = NowCircTop(mLadPrg, mLastLadPrg, mCsrLadPrg)
                    mSelLadPrg = -1
                    DspLadPrg()         '設定値の表示
                    Return
                End If
            Next wLadX
        Next wLadY
        MsgBox("指定されたＩ/Ｏは見つかりません。", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, My.Application.Info.ProductName)
    End Sub
    ''' <summary>
    ''' Like the I/O search, with the same wrap-around order and remembered default. It only matches
    ''' column 6 cells whose Sym is "C", so it finds coils, not contacts.
    ''' </summary>
    Private Sub MnuDispCoil_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDispCoil.Click
        Static wWorkCoil As String
        Dim wCoilY As Integer
        '指定Iコイルにアクセス
        wWorkCoil = NrmIOAdr(InputBox("コイル番号を入力してください。", _
                        My.Application.Info.ProductName, wWorkCoil))
        For wCoilY = mCsrLadPrg + 1 To mLastLadPrg - 1
            If PickOutIONumber(mLadPrg(6, wCoilY).Addr) = wWorkCoil And _
                mLadPrg(6, wCoilY).Sym = "C" Then
                mCsrLadPrg = wCoilY
                mViewLadPrg = NowCircTop(mLadPrg, mLastLadPrg, mCsrLadPrg)
                mSelLadPrg = -1
                DspLadPrg()         '設定値の表示
                Return
            End If
        Next wCoilY
        For wCoilY = 0 To mCsrLadPrg
            If PickOutIONumber(mLadPrg(6, wCoilY).Addr) = wWorkCoil And _
                mLadPrg(6, wCoilY).Sym = "C" Then
                mCsrLadPrg = wCoilY
                mViewLadPrg = NowCircTop(mLadPrg, mLastLadPrg, mCsrLadPrg)
                mSelLadPrg = -1
                DspLadPrg()         '設定値の表示
                Return
            End If
        Next wCoilY
        MsgBox("指定されたコイルは見つかりません。", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, My.Application.Info.ProductName)
    End Sub
    ''' <summary>
    ''' The two comment menu items act as a pair of exclusive check marks. The marks change in any
    ''' mode, but the redraw happens only in mode 0.
    ''' </summary>
    Private Sub MnuDispCmntOn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDispCmntOn.Click
        mnuDispCmntOn.Checked = True
        mnuDispCmntOff.Checked = False
        '編集モードがおかしい場合は，何もしないでリターン
        If mEditMode <> 0 Then
            Return
        End If
        DspLadPrg()             '設定値の表示
    End Sub
    ''' <summary>
    ''' Mirror of the On handler: the check marks change in any mode, and the ladder is redrawn only
    ''' in mode 0.
    ''' </summary>
    Private Sub MnuDispCmntOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDispCmntOff.Click
        mnuDispCmntOn.Checked = False
        mnuDispCmntOff.Checked = True
        '編集モードがおかしい場合は，何もしないでリターン
        If mEditMode <> 0 Then
            Return
        End If
        DspLadPrg()             '設定値の表示
    End Sub
    ''' <summary>
    ''' The viewer window is shown before ShowILOnILViewer fills it.
    ''' </summary>
    Private Sub MnuDispIL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDispIL.Click
        '命令語ビューワの初期化と表示
        frmIL.Show()
        '命令語ビューワへの表示
        ShowILOnILViewer()
    End Sub
    ''' <summary>
    ''' Converts the ladder to IL into local buffers and checks it. The result is reported without
    ''' saving anything; on error, the view is placed on the ladder row at fault.
    ''' </summary>
    Private Sub MnuCnvChk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCnvChk.Click
        Dim wCndLad, wCndPrg As Integer
        Dim wLadY As Integer
        Dim wILPrg(gMaxILPrg) As String
        Dim wLastILPrg As Integer
        Dim wCnvLadPrgTable(gFixLadPrgY) As Integer
        '変換し，チェック
        If CnvLadPrgToILPrg(mLadPrg, mLastLadPrg, _
                            wCndLad, wCndPrg, _
                            wILPrg, wLastILPrg, _
                            wCnvLadPrgTable) Then
            ' If the check fails, wCndLad is compared against wCnvLadPrgTable, the per-row table
            ' filled by the conversion, rather than used as a ladder row.
            If ChkSynILPrg(wILPrg, wLastILPrg, wCndPrg, wCndLad) Then
                MsgBox("エラーはありません。", _
                       MsgBoxStyle.Information + MsgBoxStyle.OkOnly, _
                       My.Application.Info.ProductName)
            Else
                ' An empty program has no table rows to search, so the error is reported at row 0.
                If mLastLadPrg = 0 Then
                    mCsrLadPrg = 0
                    mViewLadPrg = mCsrLadPrg
                    mSelLadPrg = -1
                    DspLadPrg()             '設定値の表示
                    ErrMsg(wCndPrg)
                    Return
                End If
                ' The first ladder row whose table entry reaches wCndLad is taken as the faulty
                ' row. Example: entries 0, 3, 7 with wCndLad = 5 select row 2. If no row
                ' qualifies, code 1 is shown instead of the check's own code.
                For wLadY = 0 To mLastLadPrg - 1
                    If wCndLad <= wCnvLadPrgTable(wLadY) Then
                        mCsrLadPrg = wLadY
                        mViewLadPrg = mCsrLadPrg
                        mSelLadPrg = -1
                        DspLadPrg()             '設定値の表示
                        ErrMsg(wCndPrg)
                        Return
                    End If
                Next wLadY
                ErrMsg(1)
            End If
        Else
            mCsrLadPrg = wCndLad
            mViewLadPrg = mCsrLadPrg
            mSelLadPrg = -1
            DspLadPrg()             '設定値の表示
            ErrMsg(wCndPrg)
        End If
    End Sub
    Private Sub MnuCnvCdt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCnvCdt.Click
        frmCondition.ShowDialog()
    End Sub
    ''' <summary>
    ''' Converts the ladder through IL to target code in mAsmPrg and asks where to save it. The file
    ''' filter is chosen by the selected conversion target. On success it records the file in
    ''' gNowAsmFileName.
    ''' </summary>
    Private Sub MnuCnvRun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCnvRun.Click
        ' Static keeps the last save path as the default for the next conversion.
        Static wAsmFileName As String
        Dim wCndLad, wCndPrg As Integer
        Dim wLadY As Integer
        Dim wILPrg(gMaxILPrg) As String
        Dim wLastILPrg As Integer
        Dim wCnvLadPrgTable(gFixLadPrgY) As Integer
        '名前のない状態へ
        gNowAsmFileName = ""
        '変換してファイル保存
        '変換とチェック
        If CnvLadPrgToILPrg(mLadPrg, mLastLadPrg, _
                            wCndLad, wCndPrg, _
                            wILPrg, wLastILPrg, _
                            wCnvLadPrgTable) Then
            If ChkSynILPrg(wILPrg, wLastILPrg, wCndPrg, wCndLad) Then
                '命令語を機種対応コードに変換（アセンブラプログラムの取り出し)
                If CnvILPrgToAsmPrg(wILPrg, wLastILPrg, mAsmPrg, mLastAsmPrg) Then
                    ' All three C targets offer a .c filter; any other target saves as .il.
                    Select Case gCnvCdt.MPU
                        Case "C言語"
                            wAsmFileName = GetSaveFileName("C言語ﾌｧｲﾙ(*.c)|*.c|すべてのﾌｧｲﾙ(*.*)|*.*", _
                                                    My.Application.Info.ProductName & _
                                                " [ 変換結果の保存 ]", _
                                                wAsmFileName)
                        Case "C言語(Smallﾓﾃﾞﾙ)"
                            wAsmFileName = GetSaveFileName("C言語ﾌｧｲﾙ(*.c)|*.c|すべてのﾌｧｲﾙ(*.*)|*.*", _
                                                    My.Application.Info.ProductName & _
                                                " [ 変換結果の保存 ]", _
                                                wAsmFileName)
                        Case "C言語(Largeﾓﾃﾞﾙ)"
                            wAsmFileName = GetSaveFileName("C言語ﾌｧｲﾙ(*.c)|*.c|すべてのﾌｧｲﾙ(*.*)|*.*", _
                                                    My.Application.Info.ProductName & _
                                                " [ 変換結果の保存 ]", _
                                                wAsmFileName)
                        Case Else
                            wAsmFileName = GetSaveFileName("命令語ﾌｧｲﾙ(*.il)|*.il|すべてのﾌｧｲﾙ(*.*)|*.*", _
                                        My.Application.Info.ProductName & _
                                " [ 変換結果の保存 ]", _
                                wAsmFileName)
                    End Select
                    ' An empty name, as from a cancelled dialog, skips writing; gNowAsmFileName
                    ' then stays empty.
                    If wAsmFileName <> "" Then
                        'ファイル作成
                        FileOpen(1, wAsmFileName, OpenMode.Output)
                        'ファイルに書き込み
                        For wLadY = 0 To mLastAsmPrg - 1
                            ' Print adds no line ending itself here, so vbCrLf is appended to each
                            ' of the mLastAsmPrg lines.
                            Print(1, mAsmPrg(wLadY) & vbCrLf)
                        Next wLadY
                        'ファイルクローズ
                        FileClose(1)
                        'ファイル操作完了
                        MsgBox("変換しました。", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, _
                               My.Application.Info.ProductName)
                        'デフォルトファイル名に保存
                        gNowAsmFileName = wAsmFileName
                    End If
                Else
                    ' A failure in the IL-to-target step is reported as code 301 at the row held
                    ' in wCndLad after the check.
                    mViewLadPrg = wCndLad
                    mCsrLadPrg = wCndLad
                    mSelLadPrg = -1
                    DspLadPrg()             '設定値の表示
                    wCndPrg = 301
                    ErrMsg(wCndPrg)
                End If
            Else
                ' Same mapping from check position to ladder row as in MnuCnvChk, except that the
                ' found row is also written back into wCndLad.
                If mLastLadPrg = 0 Then
                    wCndLad = 0
                    mViewLadPrg = wCndLad
                    mCsrLadPrg = wCndLad
                    mSelLadPrg = -1
                    DspLadPrg()             '設定値の表示
                    ErrMsg(wCndPrg)
                    Return
                End If
                For wLadY = 0 To mLastLadPrg - 1
                    If wCndLad <= wCnvLadPrgTable(wLadY) Then
                        wCndLad = wLadY
                        mViewLadPrg = wCndLad
                        mCsrLadPrg = wCndLad
                        mSelLadPrg = -1
                        DspLadPrg()             '設定値の表示
                        ErrMsg(wCndPrg)
                        Return
                    End If
                Next wLadY
                ErrMsg(1)
            End If
        Else
            mViewLadPrg = wCndLad
            mCsrLadPrg = wCndLad
            mSelLadPrg = -1
            DspLadPrg()             '設定値の表示
            ErrMsg(wCndPrg)
        End If
    End Sub
    ''' <summary>
    ''' Opens Notepad on the last saved conversion result, or an empty Notepad if there is none. The
    ''' path is wrapped in quotes so names with spaces stay one argument, and the process id that
    ''' Shell returns is not used.
    ''' </summary>
    Private Sub MnuCnvResult_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCnvResult.Click
        'Shell（Windowsに記録されているNotePad.exeを使用する）
        Dim wDmy As Double
        If gNowAsmFileName = "" Then
            wDmy = Shell("notepad.exe", AppWinStyle.NormalNoFocus)
        Else
            wDmy = Shell("notepad.exe" & Space(1) & Chr(34) & gNowAsmFileName & Chr(34), AppWinStyle.NormalNoFocus)
        End If
    End Sub
    ''' <summary>
    ''' Converts the ladder straight into the global simulator buffers gSimILPrg/gSimLastILPrg. The
    ''' simulator starts only if conversion and check both succeed.
    ''' </summary>
    Private Sub MnuSimRun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSimRun.Click
        Dim wCndLad, wCndPrg As Integer
        Dim wCnvLadPrgTable(gFixLadPrgY) As Integer
        'シミュレーションＩＬプログラムの取り出し
        gSimLastILPrg = 0
        '動作環境の再確認
        If MsgBox("シミュレーションを実行しますか？" & vbCrLf & vbCrLf & _
                  "(シミュレーションでは仮想PLCの「Largeモデル」として動作し、レジスタ(GRA,GRB)とワードメモリ(W)の記憶サイズは16ビットと扱います。)", _
                  MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Application.Info.ProductName) = MsgBoxResult.Yes Then
            '変換とチェック
            If CnvLadPrgToILPrg(mLadPrg, mLastLadPrg, _
                                wCndLad, wCndPrg, _
                                gSimILPrg, gSimLastILPrg, _
                                wCnvLadPrgTable) Then
                If ChkSynILPrg(gSimILPrg, gSimLastILPrg, wCndPrg, wCndLad) Then
                    'シミュレータのプログラム領域の初期化
                    InitPlc()
                    mSimScan = 0
                    mSimFlag = -1
                    CngEditMode(0)
                    DspLadPrg()                         '設定値の表示
                    'ウィンドウの表示
                    frmSimMon.Show()
                Else
                    '変換されたＩＬプログラムに誤りが発見された場合
                    MsgBox("ラダー図にエラーがあり、実行できません。" & vbCrLf & vbCrLf & _
                           "(詳細は、「ラダー図チェック」で確認してください。)", _
                           MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, _
                           My.Application.Info.ProductName)
                End If
            Else
                '変換エラー画面表示
                MsgBox("ラダー図にエラーがあり、実行できません。" & vbCrLf & vbCrLf & _
                       "(詳細は、「ラダー図チェック」で確認してください。)", _
                       MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, _
                       My.Application.Info.ProductName)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Blanks every monitor row from 0 to gMaxMonList and resets each label's background to this
    ''' form's colour. It then clears mSimFlag, returns to mode 0 and redraws.
    ''' </summary>
    Private Sub MnuSimEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSimEnd.Click
        Dim wPcsNo As Integer
        'シミュレータ画面の初期化
        For wPcsNo = 0 To gMaxMonList
            frmSimMon.lblData(wPcsNo).Text = ""
            frmSimMon.lblData(wPcsNo).BackColor = BackColor
            frmSimMon.lblKeik(wPcsNo).Text = ""
        Next wPcsNo
        'シミュレーション終了
        mSimFlag = 0
        CngEditMode(0)
        DspLadPrg()                         '設定値の表示
        'シミュレーション画面を非表示にする
        frmSimMon.Hide()
    End Sub
    ''' <summary>
    ''' Re-shows the monitor window, but only in mode 0.
    ''' </summary>
    Private Sub MnuSimMon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSimMon.Click
        '編集モードがおかしい場合は，何もしないでリターン
        If mEditMode <> 0 Then
            Return
        End If
        'シミュレータ画面の表示
        frmSimMon.Show()
    End Sub
    ''' <summary>
    ''' Opens the set/reset dialog modally; it is only available in mode 0.
    ''' </summary>
    Private Sub MnuSimSetRes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSimSetRes.Click
        '編集モードがおかしい場合は，何もしないでリターン
        If mEditMode <> 0 Then
            Return
        End If
        'シミュレータ設定ダイヤログの表示
        frmSetRes.ShowDialog()
    End Sub
    ''' <summary>
    ''' Opens the timer/counter dialog modally, only in mode 0.
    ''' </summary>
    Private Sub MnuSimTK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSimTK.Click
        '編集モードがおかしい場合は，何もしないでリターン
        If mEditMode <> 0 Then
            Return
        End If
        'シミュレータタイマ・カウンタ設定ダイヤログの表示
        frmTK.ShowDialog()
    End Sub
    ''' <summary>
    ''' Opens the external-key dialog modally, only in mode 0.
    ''' </summary>
    Private Sub MnuSimCK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSimCK.Click
        '編集モードがおかしい場合は，何もしないでリターン
        If mEditMode <> 0 Then
            Return
        End If
        'シミュレータ外部キー操作設定ダイヤログの表示
        frmCK.ShowDialog()
    End Sub
End Class
#End Region
