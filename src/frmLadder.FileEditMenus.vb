' Handles the File and Edit menu commands and the symbol commands of the ladder editor form. In
' read mode (mEditMode 0) the commands work on the whole program in mLadPrg, a grid of 7 columns
' by mLastLadPrg rows split into circuits. Change mode (1) and insert mode (2) work on one circuit
' held in mEditBuf, where the symbol commands draw at the cursor kept in mEditBuf(0, 0).
' MnuEditExit_Click converts that buffer and writes it back. Cut and copy fill mLadClp and save it
' through WriteClpFile, and paste reloads it through ReadClpFile, so the clip lives in a file in
' the program folder.
Imports System.IO

Partial Public Class frmLadder
    Inherits System.Windows.Forms.Form
#Region "ラダー図表示制御用変数群"
    '-------------------------------------------------------------
    '   ラダー図表示制御用変数群
    '-------------------------------------------------------------
    '1=change Mode
    '2=insert Mode
#End Region

#Region "[File]Menu"
    '-------------------------------------------------------------
    '   [File]Menu
    '-------------------------------------------------------------
    Private Sub MnuFileTxtOut_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFileTxtOut.Click
        ' Writes the program comment, a blank line, then the ml text lines that
        ' CnvLadPrgToTextLadPrg produced from rows 0 to mLastLadPrg - 1.
        Dim mFname As String
        Dim i3, ml As Integer
        Dim mTxtLad(gMaxTextLadPrg) As String

        stdCnv.CnvLadPrgToTextLadPrg(mLadPrg, mLastLadPrg, mTxtLad, ml)
L555:
        ' An empty name means the dialog was cancelled, and nothing is written.
        mFname = GetSaveFileName2("ﾃｷｽﾄ表現ﾗﾀﾞｰ図(*.txt)|*.txt|すべてのﾌｧｲﾙ(*.*)|*.*", My.Application.Info.ProductName &
            " [ ﾗﾀﾞｰ図をﾃｷｽﾄ出力 ]", "ﾗﾀﾞｰ図")
        If mFname = "" Then GoTo L999
        ' An existing file is never overwritten: the user is warned and sent back to the save
        ' dialog through L555 until they pick a new name or cancel.
        If File.Exists(mFname) Then
            MsgBox("同名のファイルが存在します。" & vbCrLf & vbCrLf & "(既存ファイルをリネーム(または削除)するか、別のファイル名を指定してください。)", _
            MsgBoxStyle.Information + MsgBoxStyle.OkOnly, My.Application.Info.ProductName)
            GoTo L555
        End If
        ' File number 1 is also used by WriteClpFile and ReadClpFile, so only one of these
        ' routines can have a file open at a time.
        FileOpen(1, mFname, OpenMode.Output)
        Print(1, gPrgCmnt & vbCrLf & vbCrLf)
        For i3 = 0 To ml - 1
            Print(1, mTxtLad(i3) & vbCrLf)
        Next
        FileClose(1)
        MsgBox("出力しました。", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, My.Application.Info.ProductName)
L999:
    End Sub
    Private Sub MnuFileExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileExit.Click
        Me.Close()
    End Sub
#End Region
#Region "[編集]Menu"
    '-------------------------------------------------------------
    '   [編集]Menu
    '-------------------------------------------------------------
    Private Sub MnuEditReadMode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditReadMode.Click
        ' This only acts in change or insert mode. On OK, mEditBuf is dropped without being copied
        ' into mLadPrg, and the program is redrawn in read mode.
        If mEditMode = 1 Or mEditMode = 2 Then
            If MsgBox("挿入・変更を中止して、読出モードに戻ります。" & vbCrLf & vbCrLf & "(ラダー図は変化しません。)", MsgBoxStyle.OkCancel + MsgBoxStyle.Exclamation, _
            My.Application.Info.ProductName) <> MsgBoxResult.Ok Then
                Exit Sub
            End If
            Call CngEditMode(0)
            Call DspLadPrg()
        End If
    End Sub
    ''' <summary>
    ''' Starts insert mode with an empty edit buffer. MnuEditExit_Click later puts that buffer in
    ''' front of the circuit at the cursor.
    ''' </summary>
    Private Sub MnuEditInsMode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditInsMode.Click
        Dim I1 As Integer

        Call NowCircTop(mLadPrg, mLastLadPrg, mCsrLadPrg)
        If mEditMode = 0 Then
            ' Insert mode is refused once the program already reaches the row limit. This test
            ' uses <, where change mode uses <=.
            If mLastLadPrg - 1 < gMaxLadPrgY Then
                Call CngEditMode(2)
                Call InitScr(mEditBuf)
                ' The seven line labels show offsets "+ 0" to "+ 6" within the edit buffer instead
                ' of program row numbers, because Str puts a leading space before non-negative
                ' numbers.
                For I1 = 0 To 6
                    lblLineNo(I1).BackColor = System.Drawing.Color.Cyan
                    lblLineNo(I1).Text = "+" & Str(I1)
                Next
                Call DrawLeftLineOnScr(mEditBuf)
                DspEdtBuf()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Copies the circuit that holds the cursor into mEditBuf for editing. mCsrLadPrg is first
    ''' moved to that circuit's top row, which MnuEditExit_Click later uses as the place to write
    ''' back.
    ''' </summary>
    Private Sub MnuEditCngMode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditCngMode.Click
        Dim I1 As Integer

        If mEditMode = 0 Then
            If mLastLadPrg - 1 <= gMaxLadPrgY Then
                mCsrLadPrg = NowCircTop(mLadPrg, mLastLadPrg, mCsrLadPrg)
                Call CopyOnlyLadPrgToLadScr(mLadPrg, mCsrLadPrg, mLastLadPrg, mEditBuf)
                Call DrawLeftLineOnScr(mEditBuf)
                DspEdtBuf()
                For I1 = 0 To 6
                    lblLineNo(I1).BackColor = System.Drawing.Color.Cyan
                    lblLineNo(I1).Text = "+" & Str(I1)
                Next
                Call CngEditMode(1)
            Else
                MsgBox("回路行数が規定の範囲に達したため、これ以上変更できません。", _
                MsgBoxStyle.Information + MsgBoxStyle.OkOnly, My.Application.Info.ProductName)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Shows the circuit at the cursor and asks before removing it. The mode returns to read
    ''' whether the user confirms or cancels.
    ''' </summary>
    Private Sub MnuEditDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditDelete.Click
        Dim I1, I2 As Integer

        mCsrLadPrg = NowCircTop(mLadPrg, mLastLadPrg, mCsrLadPrg)
        ' I2 is the top row of the following circuit, so I2 - mCsrLadPrg is the height of the
        ' circuit being deleted.
        I2 = NextCircTop(mLadPrg, mCsrLadPrg, mLastLadPrg)
        If mEditMode = 0 Then
            ' mLastLadPrg is the first row past the last circuit, so a cursor there has no circuit
            ' to delete.
            If mCsrLadPrg < mLastLadPrg Then
                Call CngEditMode(1)        '変更モードへ
                Call CopyOnlyLadPrgToLadScr(mLadPrg, mCsrLadPrg, mLastLadPrg, mEditBuf)
                Call DrawLeftLineOnScr(mEditBuf)
                DspEdtBuf()
                ' Labels are blanked first, and then only the circuit's own rows are labelled with
                ' their absolute program row numbers.
                For I1 = 0 To 6
                    lblLineNo(I1).BackColor = System.Drawing.Color.White
                    lblLineNo(I1).Text = ""
                Next
                For I1 = 0 To I2 - mCsrLadPrg - 1
                    lblLineNo(I1).BackColor = System.Drawing.Color.Cyan
                    lblLineNo(I1).Text = Str(mCsrLadPrg + I1)
                Next
                If MsgBox("現在表示している回路を削除します。", _
                MsgBoxStyle.OkCancel + MsgBoxStyle.Exclamation, _
                My.Application.Info.ProductName) = MsgBoxResult.Ok Then
                    gCngLadPrgFlag = True
                    ' Rows from I2 onward are moved up by the circuit height. For example, a
                    ' circuit on rows 5 to 7 with the next one at row 8 gives an offset of -3, so
                    ' row 8 lands on row 5.
                    Call TrnsLadPrg(mLadPrg, mLastLadPrg, I2, -(I2 - mCsrLadPrg))
                    mSelLadPrg = -1
                End If
                Call CngEditMode(0)        '読出しモードへ
                Call DspLadPrg()
            Else
                MsgBox("回路が指定されていません。", _
                MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, My.Application.Info.ProductName)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Works only in read mode. After confirmation it resets the program and puts the cursor, view
    ''' and selection back to their starting values.
    ''' </summary>
    Private Sub MnuEditClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditClearAll.Click
        If mEditMode = 0 Then
            If MsgBox("全回路をクリアします。", MsgBoxStyle.OkCancel + MsgBoxStyle.Exclamation, _
            My.Application.Info.ProductName) = MsgBoxResult.Ok Then
                gCngLadPrgFlag = True
                Call InitLadPrg(mLadPrg, gMaxLadPrgY, mLastLadPrg)
                mCsrLadPrg = 0
                mViewLadPrg = 0
                mSelLadPrg = -1
                Call CngEditMode(0)
                Call DspLadPrg()
            End If
        End If
    End Sub
    ''' <summary>
    ''' The selection runs between mCsrLadPrg and mSelLadPrg in either order, and mSelLadPrg = -1
    ''' means nothing is selected. The Lower/Higher results are not used when that check fails.
    ''' </summary>
    Private Sub MnuEditCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditCut.Click
        Dim I2, I3 As Integer
        Dim mTopCross, mLastCross As Integer

        mTopCross = Lower(mCsrLadPrg, mSelLadPrg)
        mLastCross = Higher(mCsrLadPrg, mSelLadPrg)
        If mSelLadPrg = -1 Then
            MsgBox("範囲が選択されていません。", _
            MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, My.Application.Info.ProductName)
            GoTo L999
        End If
        ' Neither end may sit on the empty row at mLastLadPrg.
        If mTopCross = mLastLadPrg Or mLastCross = mLastLadPrg Then
            MsgBox("回路が存在しない行を選択しています。", _
            MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, My.Application.Info.ProductName)
            GoTo L999
        End If
        ' Both ends must fall on circuit boundaries, so only whole circuits are cut.
        If Not (IsHereCircTop(mLadPrg, mTopCross)) Or Not (IsHereCircLast(mLadPrg, mLastCross)) Then
            MsgBox("回路の区切りで選択されていません。", _
            MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, My.Application.Info.ProductName)
            GoTo L999
        End If
        If MsgBox("選択範囲をカットします。", _
        MsgBoxStyle.OkCancel + MsgBoxStyle.Exclamation, _
        My.Application.Info.ProductName) = MsgBoxResult.Ok Then
            gCngLadPrgFlag = True
            ' Copies every cell of the selected rows into mLadClp, starting at clip row 0. For
            ' example, rows 3 to 6 give mLastLadClp = 4.
            For I3 = mTopCross To mLastCross
                For I2 = 0 To 6
                    mLadClp(I2, I3 - mTopCross) = mLadPrg(I2, I3)
                Next
            Next
            mLastLadClp = mLastCross - mTopCross + 1
            ' The rows are removed only once the clip file holds them.
            If Not WriteClpFile() Then GoTo L999
            ' The rows after the selection are moved up by its height, so in the 3-to-6 example
            ' row 7 becomes row 3. The cursor then stays on the circuit that followed the cut.
            Call TrnsLadPrg(mLadPrg, mLastLadPrg, mLastCross + 1, -(mLastCross - mTopCross + 1))
            mSelLadPrg = -1
            mCsrLadPrg = mTopCross
            Call DspLadPrg()
        End If
L999:
    End Sub
    ''' <summary>
    ''' Makes the same selection checks as MnuEditCut_Click and copies the rows without asking and
    ''' without changing mLadPrg. WriteClpFile reports its own failure, so its result is ignored
    ''' here.
    ''' </summary>
    Private Sub MnuEditCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditCopy.Click
        Dim I2, I3 As Integer
        Dim mTopCross, mLastCross As Integer

        mTopCross = Lower(mCsrLadPrg, mSelLadPrg)
        mLastCross = Higher(mCsrLadPrg, mSelLadPrg)
        If mSelLadPrg = -1 Then
            MsgBox("範囲が選択されていません。", _
            MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, My.Application.Info.ProductName)
            GoTo L999
        End If
        If mTopCross = mLastLadPrg Or mLastCross = mLastLadPrg Then
            MsgBox("回路が存在しない行を選択しています。", _
            MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, My.Application.Info.ProductName)
            GoTo L999
        End If
        If Not (IsHereCircTop(mLadPrg, mTopCross)) Or Not (IsHereCircLast(mLadPrg, mLastCross)) Then
            MsgBox("回路の区切りで選択されていません。", _
            MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, My.Application.Info.ProductName)
            GoTo L999
        End If
        For I3 = mTopCross To mLastCross
            For I2 = 0 To 6
                mLadClp(I2, I3 - mTopCross) = mLadPrg(I2, I3)
            Next
        Next
        mLastLadClp = mLastCross - mTopCross + 1
        mSelLadPrg = -1
        Call DspLadPrg()
        Call WriteClpFile()
L999:
    End Sub
    Private Sub MnuEditPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditPaste.Click
        Dim I2, I3 As Integer
        '---------------------------------------------------------
        '       準備
        '---------------------------------------------------------
        If Not ReadClpFile() Then Exit Sub
        '---------------------------------------------------------
        '       事前チェック
        '---------------------------------------------------------
        If mLastLadClp = 0 Then
            MsgBox("バッファが空です。", _
            MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, My.Application.Info.ProductName)
            Exit Sub
        End If
        ' The paste goes in front of a circuit, so the cursor must be on a circuit's top row. The
        ' empty row at mLastLadPrg serves for appending at the end.
        If Not (IsHereCircTop(mLadPrg, mCsrLadPrg)) Then
            MsgBox("回路先頭を指定していません。", _
            MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, My.Application.Info.ProductName)
            Exit Sub
        End If
        ' This amounts to mLastLadPrg + mLastLadClp > gMaxLadPrgY + 1. For example, with a limit
        ' of 50, a 45-row program takes a 5-row clip (44 + 4 = 48) but not a 7-row one (44 + 6 =
        ' 50).
        If mLastLadPrg - 1 + (mLastLadClp - 1) > gMaxLadPrgY - 1 Then
            MsgBox("回路行数が規定の範囲を超えています。", _
            MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, My.Application.Info.ProductName)
            Exit Sub
        End If
        '---------------------------------------------------------
        '       貼り付け
        '---------------------------------------------------------
        If mCsrLadPrg < mViewLadPrg Or mCsrLadPrg > mViewLadPrg + 6 Then mViewLadPrg = mCsrLadPrg
        mSelLadPrg = -1
        Call DspLadPrg()
        If MsgBox("この回路の直前に、ペーストします。", _
            MsgBoxStyle.OkCancel + MsgBoxStyle.Exclamation, _
            My.Application.Info.ProductName) = MsgBoxResult.Ok Then
            gCngLadPrgFlag = True
            ' Opens a gap of mLastLadClp rows at the cursor, and the loop below fills it from
            ' mLadClp. The cursor then sits on the first pasted row.
            Call TrnsLadPrg(mLadPrg, mLastLadPrg, mCsrLadPrg, mLastLadClp)
            For I3 = mCsrLadPrg To mCsrLadPrg + mLastLadClp - 1
                For I2 = 0 To 6
                    mLadPrg(I2, I3) = mLadClp(I2, I3 - mCsrLadPrg)
                Next
            Next
            Call DspLadPrg()
        End If
    End Sub
    ''' <summary>
    ''' Clip file layout: "#TYPE=CLP1", "#SIZE=n", then n × 7 cell lines (row by row, columns 0 to 6
    ''' within each row), "#End", and "#SUM=total". CalcSum adds each line to mSumCode, but the #SUM
    ''' line itself is not added.
    ''' </summary>
    Private Function WriteClpFile() As Boolean
        ' Errors while writing skip straight to FileClose, so a failed write leaves a partial clip
        ' file that ReadClpFile should reject on the checksum, and the result False.
        On Error GoTo L999
        Dim I1, I2 As Integer
        Dim mSumCode As Long
        mSumCode = 0
        FileOpen(1, My.Application.Info.DirectoryPath & "\" & gFileNameClip, OpenMode.Output)
        Print(1, CalcSum("#TYPE=CLP1", mSumCode) & vbCrLf)
        Print(1, CalcSum("#SIZE=" & Trim(Str(mLastLadClp)), mSumCode) & vbCrLf)
        If mLastLadClp <> 0 Then
            For I2 = 0 To mLastLadClp - 1
                For I1 = 0 To 6
                    ' Each cell is saved as Sym, Up, Down, Left and Right followed by Addr.
                    ' ReadClpFile reads the first five back as one character each by position, so
                    ' those fields must each be exactly one character for the line to round-trip.
                    Print(1, CalcSum(mLadClp(I1, I2).Sym & mLadClp(I1, I2).Up & mLadClp(I1, I2).Down &
                        mLadClp(I1, I2).Left & mLadClp(I1, I2).Right & mLadClp(I1, I2).Addr, mSumCode) & vbCrLf)
                Next
            Next
        End If
        Print(1, CalcSum("#End", mSumCode) & vbCrLf)
        ' Trim removes the leading space that Str gives to non-negative numbers.
        Print(1, "#SUM=" & Trim(Str(mSumCode)) & vbCrLf)
        ' The function's result stays False unless control gets here, so any error caught by On
        ' Error shows the message below.
        WriteClpFile = True
L999:
        FileClose(1)
        If Not WriteClpFile Then MsgBox("クリップファイルに書き込めません。", _
            MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, My.Application.Info.ProductName)
    End Function

    ''' <summary>
    ''' Reads the file written by WriteClpFile, checking the header, the size limit gMaxLadClpY, the
    ''' #End marker and the sum. Any mismatch, missing file or read error returns False.
    ''' </summary>
    Private Function ReadClpFile() As Boolean
        On Error GoTo L999
        Dim Igyou As String
        Dim I1, I2 As Integer
        Dim mSumCode As Long

        ReadClpFile = False
        mSumCode = 0
        FileOpen(1, My.Application.Info.DirectoryPath & "\" & gFileNameClip, OpenMode.Input)
        Igyou = LineInput(1)
        CalcSum(Igyou, mSumCode)
        If Igyou <> "#TYPE=CLP1" Then GoTo L999
        Igyou = LineInput(1)
        CalcSum(Igyou, mSumCode)
        If Mid(Igyou, 1, 6) <> "#SIZE=" Then GoTo L999
        ' mLastLadClp and mLadClp are overwritten as the file is read, so after a failed read they
        ' may hold partial data. MnuEditPaste_Click stops on False before using them.
        mLastLadClp = CInt(Val(Mid(Igyou, 7)))
        If mLastLadClp > gMaxLadClpY Then GoTo L999
        For I2 = 0 To mLastLadClp - 1
            For I1 = 0 To 6
                Igyou = LineInput(1)
                CalcSum(Igyou, mSumCode)
                mLadClp(I1, I2).Sym = Mid(Igyou, 1, 1)
                mLadClp(I1, I2).Up = Mid(Igyou, 2, 1)
                mLadClp(I1, I2).Down = Mid(Igyou, 3, 1)
                mLadClp(I1, I2).Left = Mid(Igyou, 4, 1)
                mLadClp(I1, I2).Right = Mid(Igyou, 5, 1)
                mLadClp(I1, I2).Addr = Mid(Igyou, 6)
            Next
        Next
        Igyou = LineInput(1)
        CalcSum(Igyou, mSumCode)
        If Igyou <> "#End" Then GoTo L999
        ' The #SUM line is compared but not added, matching how WriteClpFile built the total.
        Igyou = LineInput(1)
        If Mid(Igyou, 1, 5) <> "#SUM=" Then GoTo L999
        If Val(Mid(Igyou, 6)) <> mSumCode Then GoTo L999
        FileClose(1)
        ReadClpFile = True
L999:
        FileClose(1)
    End Function

    ''' <summary>
    ''' Opens the comment dialog modally in read mode only, then redraws so any changed comments
    ''' show.
    ''' </summary>
    Private Sub MnuEditCmnt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditCmnt.Click
        If mEditMode <> 0 Then GoTo L999
        frmCmnt.ShowDialog()
        Call DspLadPrg()
L999:
    End Sub
    ''' <summary>
    ''' In read mode only, the program comment box is filled from gPrgCmnt before the form is shown.
    ''' </summary>
    Private Sub MnuEditPrgCmnt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditPrgCmnt.Click
        If mEditMode <> 0 Then GoTo L999
        frmPrgCmnt.txtPrgCmnt.Text = gPrgCmnt
        frmPrgCmnt.Show()
        gPrgCmnt = frmPrgCmnt.txtPrgCmnt.Text
L999:
    End Sub
    ''' <summary>
    ''' Ends change or insert mode by converting mEditBuf and writing it into mLadPrg. I0 and I1 are
    ''' the top rows of the current and next circuit, and I2 is the height of the edited circuit.
    ''' </summary>
    Private Sub MnuEditExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditExit.Click
        Dim I0, I1, I2, I3, I4, I5 As Integer
        Dim mILIn(98) As uILLine                    'In発生用

        I0 = NowCircTop(mLadPrg, mLastLadPrg, mCsrLadPrg)
        I1 = NextCircTop(mLadPrg, mCsrLadPrg, mLastLadPrg)
        I2 = FindCircHeight(mEditBuf)                '回路の高さ(行数)を求める
        Select Case mEditMode
            Case 1        '変更モードから退出する場合
                ' The program's new size is its current size, minus the old circuit's I1 - I0
                ' rows, plus I2. For example, 20 rows, with a 3-row circuit replaced by 5 rows,
                ' gives 20 - 3 + 5 - 1 = 21, which is checked against gMaxLadPrgY.
                If mLastLadPrg - (I1 - I0) + I2 - 1 > gMaxLadPrgY Then
                    MsgBox("回路行数が規定の範囲に達したため、これ以上変更できません。", _
                    MsgBoxStyle.Information + MsgBoxStyle.OkOnly, My.Application.Info.ProductName)
                    Exit Sub
                End If
                ' The buffer is accepted only if it converts to mILIn. On failure the error code
                ' kept in mEditBuf(0, 0).Code is reported, and editing continues.
                If CnvLadScrToILScr(mEditBuf, mILIn) Then
                    Call DspEdtBuf()
                    ' The height is measured again after the conversion, which is passed mEditBuf,
                    ' because this is the value that sizes the write.
                    I2 = FindCircHeight(mEditBuf)                '回路の高さ(行数)を求める
                    If MsgBox("現在表示の回路を書込後、読出モードに戻ります。", _
                    MsgBoxStyle.OkCancel + MsgBoxStyle.Exclamation, _
                    My.Application.Info.ProductName) = MsgBoxResult.Ok Then
                        gCngLadPrgFlag = True
                        ' The rows after the old circuit move by the change in height. For
                        ' example, an old circuit on rows 10 to 12 replaced by 5 rows gives an
                        ' offset of +2, so row 13 moves to 15 and rows 10 to 14 are then
                        ' overwritten from the buffer.
                        Call TrnsLadPrg(mLadPrg, mLastLadPrg, I1, I2 - (I1 - I0))
                        I5 = I2 - 1
                        For I4 = 0 To I5
                            For I3 = 0 To 6
                                mLadPrg(I3, I4 + I0).Sym = mEditBuf(I3, I4).Sym
                                mLadPrg(I3, I4 + I0).Up = mEditBuf(I3, I4).Up
                                mLadPrg(I3, I4 + I0).Down = mEditBuf(I3, I4).Down
                                mLadPrg(I3, I4 + I0).Left = mEditBuf(I3, I4).Left
                                mLadPrg(I3, I4 + I0).Right = mEditBuf(I3, I4).Right
                                mLadPrg(I3, I4 + I0).Addr = mEditBuf(I3, I4).Addr
                            Next
                        Next
                        ' The cursor goes back to the top of the rewritten circuit, and the view
                        ' scrolls to it if it lies outside the 7 visible rows.
                        mCsrLadPrg = I0
                        If mCsrLadPrg < mViewLadPrg Or mViewLadPrg + 6 < mCsrLadPrg Then mViewLadPrg = mCsrLadPrg
                        Call CngEditMode(0)
                        Call DspLadPrg()
                    End If
                Else
                    Call DspEdtBuf()
                    Call ErrMsg(mEditBuf(0, 0).Code)
                    Exit Sub
                End If
            Case 2
                ' Insert mode adds I2 rows and removes none, so only the growth is checked.
                If mLastLadPrg + I2 - 1 > gMaxLadPrgY Then
                    MsgBox("回路行数が規定の範囲に達したため、これ以上挿入できません。", _
                    MsgBoxStyle.Information + MsgBoxStyle.OkOnly, My.Application.Info.ProductName)
                    Exit Sub
                End If

                If CnvLadScrToILScr(mEditBuf, mILIn) Then        'In発生で回路をコンバート成功の場合
                    Call DspEdtBuf()
                    I2 = FindCircHeight(mEditBuf)                '回路の高さ(行数)を求める

                    If MsgBox("現在表示の回路を書込後、読出モードに戻ります。", _
                    MsgBoxStyle.OkCancel + MsgBoxStyle.Exclamation, _
                    My.Application.Info.ProductName) = MsgBoxResult.Ok Then
                        gCngLadPrgFlag = True
                        ' A gap of I2 rows is opened at I0, which puts the new circuit in front of
                        ' the circuit that was at the cursor.
                        Call TrnsLadPrg(mLadPrg, mLastLadPrg, I0, I2)
                        For I4 = 0 To I2 - 1
                            For I3 = 0 To 6
                                mLadPrg(I3, I4 + I0).Sym = mEditBuf(I3, I4).Sym
                                mLadPrg(I3, I4 + I0).Up = mEditBuf(I3, I4).Up
                                mLadPrg(I3, I4 + I0).Down = mEditBuf(I3, I4).Down
                                mLadPrg(I3, I4 + I0).Left = mEditBuf(I3, I4).Left
                                mLadPrg(I3, I4 + I0).Right = mEditBuf(I3, I4).Right
                                mLadPrg(I3, I4 + I0).Addr = mEditBuf(I3, I4).Addr
                            Next
                        Next
                        ' The cursor follows the original circuit, which now starts I2 rows
                        ' further down.
                        mCsrLadPrg = I0 + I2
                        If mCsrLadPrg < mViewLadPrg Or mViewLadPrg + 6 < mCsrLadPrg Then mViewLadPrg = mCsrLadPrg
                        Call CngEditMode(0)
                        Call DspLadPrg()
                    End If
                Else        'In発生で回路をコンバート失敗の場合
                    Call DspEdtBuf()
                    Call ErrMsg(mEditBuf(0, 0).Code)
                    Exit Sub
                End If
        End Select
    End Sub
#End Region
#Region "[記号]Menu"
    '-------------------------------------------------------------
    '   [記号]Menu
    '-------------------------------------------------------------
    Private Sub MnuSymA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSymA.Click
        ' Column 6 is excluded because the contact also writes Left on the cell to its right. A
        ' link is recorded on both sides, as Right on this cell and Left on the next.
        If (mEditMode = 1 Or mEditMode = 2) And Not (mEditBuf(0, 0).CsrX = 6) Then
            mEditBuf(mEditBuf(0, 0).CsrX, mEditBuf(0, 0).CsrY).Sym = "A"
            mEditBuf(mEditBuf(0, 0).CsrX, mEditBuf(0, 0).CsrY).Right = "R"
            mEditBuf(mEditBuf(0, 0).CsrX + 1, mEditBuf(0, 0).CsrY).Left = "L"
            Call DspEdtBuf()
            Call SubIONo_Click()
        End If
    End Sub
    Private Sub MnuSymB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSymB.Click
        If (mEditMode = 1 Or mEditMode = 2) And Not (mEditBuf(0, 0).CsrX = 6) Then
            mEditBuf(mEditBuf(0, 0).CsrX, mEditBuf(0, 0).CsrY).Sym = "B"
            mEditBuf(mEditBuf(0, 0).CsrX, mEditBuf(0, 0).CsrY).Right = "R"
            mEditBuf(mEditBuf(0, 0).CsrX + 1, mEditBuf(0, 0).CsrY).Left = "L"
            Call DspEdtBuf()
            Call SubIONo_Click()
        End If
    End Sub
    ''' <summary>
    ''' Draws horizontal line cells from the cursor rightward, moving the cursor along. It keeps
    ''' going while the next cell has Sym "S" with Up and Down "N", and stops at column 6.
    ''' </summary>
    Private Sub MnuSymLine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSymLine.Click
        If mEditMode = 1 Or mEditMode = 2 Then
            Do
                ' If the cursor starts in column 6, the loop exits at once and nothing is drawn.
                If mEditBuf(0, 0).CsrX >= 6 Then
                    Exit Do
                End If
                mEditBuf(mEditBuf(0, 0).CsrX, mEditBuf(0, 0).CsrY).Sym = "L"
                mEditBuf(mEditBuf(0, 0).CsrX, mEditBuf(0, 0).CsrY).Right = "R"
                mEditBuf(mEditBuf(0, 0).CsrX + 1, mEditBuf(0, 0).CsrY).Left = "L"
                mEditBuf(mEditBuf(0, 0).CsrX, mEditBuf(0, 0).CsrY).Addr = ""
                mEditBuf(0, 0).CsrX = mEditBuf(0, 0).CsrX + 1
            Loop While mEditBuf(mEditBuf(0, 0).CsrX, mEditBuf(0, 0).CsrY).Sym = "S" _
            And mEditBuf(mEditBuf(0, 0).CsrX, mEditBuf(0, 0).CsrY).Up = "N" _
            And mEditBuf(mEditBuf(0, 0).CsrX, mEditBuf(0, 0).CsrY).Down = "N"
            Call DspEdtBuf()
        End If
    End Sub
    ''' <summary>
    ''' Draws exactly one line cell and clears its address, then moves the cursor with CsrRight.
    ''' </summary>
    Private Sub MnuSymShortLine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSymShortLine.Click
        If (mEditMode = 1 Or mEditMode = 2) And Not (mEditBuf(0, 0).CsrX = 6) Then
            mEditBuf(mEditBuf(0, 0).CsrX, mEditBuf(0, 0).CsrY).Sym = "L"
            mEditBuf(mEditBuf(0, 0).CsrX, mEditBuf(0, 0).CsrY).Right = "R"
            mEditBuf(mEditBuf(0, 0).CsrX + 1, mEditBuf(0, 0).CsrY).Left = "L"
            mEditBuf(mEditBuf(0, 0).CsrX, mEditBuf(0, 0).CsrY).Addr = ""
            Call CsrRight(mEditBuf)
            Call DspEdtBuf()
        End If
    End Sub
    Private Sub MnuSymLeftDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSymLeftDown.Click
        ' The vertical link is drawn on this cell's left edge, as Down here and Up on the cell
        ' below. Column 0 is excluded, and row 6 is excluded because it has no row below.
        If (mEditMode = 1 Or mEditMode = 2) And mEditBuf(0, 0).CsrX <> 0 And Not (mEditBuf(0, 0).CsrY = 6) Then
            mEditBuf(mEditBuf(0, 0).CsrX, mEditBuf(0, 0).CsrY).Down = "D"
            mEditBuf(mEditBuf(0, 0).CsrX, mEditBuf(0, 0).CsrY + 1).Up = "U"

            Call DspEdtBuf()
        End If
    End Sub
    Private Sub MnuSymRightUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSymRightUp.Click
        ' Column 6 and row 0 are excluded; the branch goes up from the right edge of this cell, so
        ' it sets Down on the cell above right and Up on the cell to the right.
        If (mEditMode = 1 Or mEditMode = 2) And mEditBuf(0, 0).CsrX <> 6 And Not (mEditBuf(0, 0).CsrY = 0) Then
            mEditBuf(mEditBuf(0, 0).CsrX + 1, mEditBuf(0, 0).CsrY - 1).Down = "D"
            mEditBuf(mEditBuf(0, 0).CsrX + 1, mEditBuf(0, 0).CsrY).Up = "U"

            Call DspEdtBuf()
        End If
    End Sub
    Private Sub MnuSymOrA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSymOrA.Click
        Call SubSymOr("A")
    End Sub
    Private Sub MnuSymOrB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSymOrB.Click
        Call SubSymOr("B")
    End Sub
    ''' <summary>
    ''' Puts a contact in parallel with the cell above: the contact as in MnuSymA_Click, plus the
    ''' vertical links to the row above on both its edges. Row 0 has no row above it.
    ''' </summary>
    Private Sub SubSymOr(ByVal SYM As String)
        If (mEditMode = 1 Or mEditMode = 2) And Not (mEditBuf(0, 0).CsrX = 6) And Not (mEditBuf(0, 0).CsrY = 0) Then
            mEditBuf(mEditBuf(0, 0).CsrX, mEditBuf(0, 0).CsrY).Sym = SYM
            mEditBuf(mEditBuf(0, 0).CsrX, mEditBuf(0, 0).CsrY).Right = "R"
            mEditBuf(mEditBuf(0, 0).CsrX + 1, mEditBuf(0, 0).CsrY).Left = "L"
            mEditBuf(mEditBuf(0, 0).CsrX, mEditBuf(0, 0).CsrY - 1).Down = "D"
            mEditBuf(mEditBuf(0, 0).CsrX, mEditBuf(0, 0).CsrY).Up = "U"
            mEditBuf(mEditBuf(0, 0).CsrX + 1, mEditBuf(0, 0).CsrY - 1).Down = "D"
            mEditBuf(mEditBuf(0, 0).CsrX + 1, mEditBuf(0, 0).CsrY).Up = "U"
            Call DspEdtBuf()
            Call SubIONo_Click()
        End If
    End Sub
    ''' <summary>
    ''' The coil always goes in column 6, whatever the cursor column, and the cursor is moved there.
    ''' No Left link is written because there is no column to its right.
    ''' </summary>
    Private Sub MnuSymCoil_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSymCoil.Click
        If mEditMode = 1 Or mEditMode = 2 Then
            mEditBuf(0, 0).CsrX = 6
            mEditBuf(mEditBuf(0, 0).CsrX, mEditBuf(0, 0).CsrY).Sym = "C"                '一番右端にコイル
            mEditBuf(mEditBuf(0, 0).CsrX, mEditBuf(0, 0).CsrY).Right = "R"
            mEditBuf(mEditBuf(0, 0).CsrX, mEditBuf(0, 0).CsrY).Addr = ""
            Call DspEdtBuf()
            Call SubIONo_Click()
        End If
    End Sub
#End Region
#Region "[系統]Menu"
    '-------------------------------------------------------------
    '   [系統]Menu
    '-------------------------------------------------------------
    Private Sub MnuSymIONo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSymIONo.Click
        ' The I/O number command acts only in change or insert mode.
        If mEditMode = 1 Or mEditMode = 2 Then
            Call SubIONo_Click()
        End If
    End Sub
#End Region
End Class
