' Handles the ladder editor form's mode switching, its simulation display and the reading and
' writing of program files. CngEditMode enables the menus for read, change and insert mode, and
' for read mode while a simulation runs, then rebuilds the window title from the current file
' name. DspEdtBuf and DspSim turn the 7x7 grids mEditBuf and mSimScr into symbol images and
' labels. The IL viewer is filled from the circuit at the cursor, or blanked during editing.
' SubFileOpen and SubFileSaveAs read and write the same line-based format with a running checksum,
' share mLadPrg, gCmntList, gPrgCmnt and file number 1, and both clear gCngLadPrgFlag when they
' succeed.
Partial Public Class frmLadder
    Inherits System.Windows.Forms.Form

    ' ラダー図IL表示
    Private Sub ShowILOnILViewer()
        ' A 7x7 cell block and up to 99 IL lines receive the circuit; the Last field of the first
        ' IL entry is used as the number of lines to list.
        Dim ladScr(6, 6) As uRealLadCell
        Dim ilVal(98) As uILLine
        Dim i As Integer

        ' The copy starts from what NowCircTop returns for mLadPrg, its last row and the cursor;
        ' when the copy fails the viewer is emptied, while a failed IL conversion leaves the
        ' previous list in place.
        If CopyOnlyLadPrgToLadScr(mLadPrg, NowCircTop(mLadPrg, mLastLadPrg, mCsrLadPrg), mLastLadPrg, ladScr) Then
            If CnvLadScrToILScr(ladScr, ilVal) Then
                frmIL.lstIL.Items.Clear()
                ' Items 0 to Last-1 are added, so a Last of 3 lists ilVal(0), ilVal(1) and
                ' ilVal(2).
                For i = 0 To ilVal(0).Last - 1
                    frmIL.lstIL.Items.Add(ilVal(i).IL)
                Next
            End If
        Else
            frmIL.lstIL.Items.Clear()
        End If
    End Sub

    ' 変更モードや挿入モードの場合、ILは表示しない
    Private Sub HideILOnILViewer()
        ' Clearing first leaves the placeholder message as the only item in the list.
        frmIL.lstIL.Items.Clear()
        frmIL.lstIL.Items.Insert(0, "編集中は表示できません。")
    End Sub

    ' 編集バッファの内容を画面に表示する
    Private Sub DspEdtBuf()
        ' Uses the same 7x7 layout as the real grid; CnvRealLadScrToVirtual fills it from
        ' mEditBuf, and the drawing and cursor routines then read it.
        Dim ImgLadScr(6, 6) As uImgLadCell ' ラダー画像

        ' 編集バッファの内容をイメージ化
        CnvRealLadScrToVirtual(mEditBuf, ImgLadScr)

        ' イメージをスクリーンに表示
        DspVirtualLadScr(ImgLadScr)

        ' カーソルを表示
        DspCsr(ImgLadScr)

        ' コメント表示
        If mnuDispCmntOn.Checked = True Then ShowCmntOnScr() Else HideCmntOnScr()

        ' IL表示
        HideILOnILViewer() ' 編集中は表示できない
    End Sub

    ' 編集モード変更
    Public Sub CngEditMode(ByRef EditMode As Integer)
        Dim sMsg As String = ""

        ' Stored before the menus change, so SubFileSaveAs can later call CngEditMode(mEditMode)
        ' to refresh the title without changing mode.
        mEditMode = EditMode

        ' 0 is read mode, 1 change mode and 2 insert mode; any other value changes no menu and
        ' leaves sMsg empty, so the title ends with no mode text.
        Select Case EditMode

            Case 0 ' 読出モード
                ' With mSimFlag zero, the file and edit menus are open and only starting a
                ' simulation is offered; otherwise a simulation is running, so creating or opening
                ' files, editing and conversion are shut off and the end, monitor and setting
                ' items of the simulation menu are enabled instead.
                If mSimFlag = 0 Then
                    mnuFile.Enabled = True
                    mnuFileNew.Enabled = True
                    mnuFileOpen.Enabled = True
                    mnuFileSave.Enabled = True
                    mnuFileSaveAs.Enabled = True
                    mnuFileTxtOut.Enabled = True
                    mnuFileExit.Enabled = True

                    mnuEditReadMode.Enabled = True
                    mnuEditInsMode.Enabled = True
                    mnuEditCngMode.Enabled = True
                    mnuEditExit.Enabled = False
                    mnuEditDelete.Enabled = True
                    mnuEditClearAll.Enabled = True
                    mnuEditCut.Enabled = True
                    mnuEditCopy.Enabled = True
                    mnuEditPaste.Enabled = True
                    mnuEditCmnt.Enabled = True
                    mnuEditPrgCmnt.Enabled = True

                    ' The symbol menu is enabled only in the change and insert cases below.
                    mnuSym.Enabled = False

                    mnuDisp.Enabled = True
                    mnuCnv.Enabled = True

                    mnuSim.Enabled = True
                    mnuSimRun.Enabled = True
                    mnuSimEnd.Enabled = False
                    mnuSimMon.Enabled = False
                    mnuSimSetRes.Enabled = False
                    mnuSimTK.Enabled = False
                    mnuSimCK.Enabled = False
                    mnuSimWD.Enabled = False

                    mnuHelp.Enabled = True

                    mnuEditReadMode.Checked = True
                    mnuEditInsMode.Checked = False
                    mnuEditCngMode.Checked = False

                    VsbLadScr.Visible = True

                    sMsg = "読出ﾓｰﾄﾞ"
                Else
                    mnuFile.Enabled = True
                    mnuFileNew.Enabled = False
                    mnuFileOpen.Enabled = False
                    mnuFileSave.Enabled = True
                    mnuFileSaveAs.Enabled = True
                    mnuFileTxtOut.Enabled = True
                    mnuFileExit.Enabled = True

                    mnuEditReadMode.Enabled = True
                    mnuEditInsMode.Enabled = False
                    mnuEditCngMode.Enabled = False
                    mnuEditExit.Enabled = False
                    mnuEditDelete.Enabled = False
                    mnuEditClearAll.Enabled = False
                    mnuEditCut.Enabled = False
                    mnuEditCopy.Enabled = False
                    mnuEditPaste.Enabled = False
                    mnuEditCmnt.Enabled = False
                    mnuEditPrgCmnt.Enabled = False

                    mnuSym.Enabled = False

                    mnuDisp.Enabled = True
                    mnuCnv.Enabled = False

                    mnuSim.Enabled = True
                    mnuSimRun.Enabled = False
                    mnuSimEnd.Enabled = True
                    mnuSimMon.Enabled = True
                    mnuSimSetRes.Enabled = True
                    mnuSimTK.Enabled = True
                    mnuSimCK.Enabled = True
                    mnuSimWD.Enabled = True

                    mnuHelp.Enabled = True

                    mnuEditReadMode.Checked = True
                    mnuEditInsMode.Checked = False
                    mnuEditCngMode.Checked = False

                    VsbLadScr.Visible = True

                    sMsg = "読出ﾓｰﾄﾞ - 実行中(ｼﾐｭﾚｰｼｮﾝ)"
                End If

            Case 1 ' 変更モード
                ' While a circuit is being changed, the file, display, conversion and simulation
                ' menus are disabled, leaving read mode, this mode's own item, exit and help; the
                ' ladder scrollbar is also hidden.
                mnuFile.Enabled = False

                mnuEditReadMode.Enabled = True
                mnuEditInsMode.Enabled = False
                mnuEditCngMode.Enabled = True
                mnuEditExit.Enabled = True
                mnuEditDelete.Enabled = False
                mnuEditClearAll.Enabled = False
                mnuEditCut.Enabled = False
                mnuEditCopy.Enabled = False
                mnuEditPaste.Enabled = False
                mnuEditCmnt.Enabled = False
                mnuEditPrgCmnt.Enabled = False

                mnuSym.Enabled = True

                mnuDisp.Enabled = False
                mnuCnv.Enabled = False

                mnuSim.Enabled = False

                mnuHelp.Enabled = True

                mnuEditReadMode.Checked = False
                mnuEditInsMode.Checked = False
                mnuEditCngMode.Checked = True

                VsbLadScr.Visible = False

                sMsg = "変更ﾓｰﾄﾞ"

            Case 2 ' 挿入モード
                ' Insert mode mirrors change mode, except that its own item, not the change item,
                ' stays enabled and checked.
                mnuFile.Enabled = False

                mnuEditReadMode.Enabled = True
                mnuEditInsMode.Enabled = True
                mnuEditCngMode.Enabled = False
                mnuEditExit.Enabled = True
                mnuEditDelete.Enabled = False
                mnuEditClearAll.Enabled = False
                mnuEditCut.Enabled = False
                mnuEditCopy.Enabled = False
                mnuEditPaste.Enabled = False
                mnuEditCmnt.Enabled = False
                mnuEditPrgCmnt.Enabled = False

                mnuSym.Enabled = True

                mnuDisp.Enabled = False
                mnuCnv.Enabled = False

                mnuSim.Enabled = False

                mnuHelp.Enabled = True

                mnuEditReadMode.Checked = False
                mnuEditInsMode.Checked = True
                mnuEditCngMode.Checked = False

                VsbLadScr.Visible = False

                sMsg = "挿入ﾓｰﾄﾞ"

        End Select

        ' The title is rebuilt on every call from RmvPathName of the current file name, the
        ' product name and the mode text.
        Text = RmvPathName(gNowLadFileName) + " - " + My.Application.Info.ProductName _
                + " [ ﾗﾀﾞｰ図 ]" + sMsg

    End Sub

    ' ラダー回路(仮想)をラダー画像に変換する
    Private Sub CnvRealLadScrToVirtual(ByVal LADSCR As uRealLadCell(,), ByVal IMGLADSCR As uImgLadCell(,))
        Dim i As Integer, j As Integer, ch As Integer

        For i = 0 To 6
            For j = 0 To 6
                ' Each cell packs its four link flags into one hex digit: Up 8, Down 4, Left 2,
                ' Right 1. A cell linked up and right gives 8+1=9, stored as "9"; all four give
                ' 15, stored as "F".
                ch = 0
                ' Low stays "0" unless the cell links down, in which case it becomes "C" below.
                IMGLADSCR(j, i).Low = "0"
                IMGLADSCR(j, i).Sym = LADSCR(j, i).Sym
                IMGLADSCR(j, i).Addr = LADSCR(j, i).Addr
                If LADSCR(j, i).Up = "U" Then
                    ch += 8
                End If
                If LADSCR(j, i).Down = "D" Then
                    ch += 4
                    IMGLADSCR(j, i).Low = "C"
                End If
                If LADSCR(j, i).Left = "L" Then
                    ch += 2
                End If
                If LADSCR(j, i).Right = "R" Then
                    ch += 1
                End If
                ' The packed digit is stored in the image cell's Left field.
                IMGLADSCR(j, i).Left = Hex(ch)
            Next
        Next

        ' The cursor position is copied from cell (0,0) alone; the cursor fields of other cells
        ' are not copied.
        IMGLADSCR(0, 0).CsrX = LADSCR(0, 0).CsrX
        IMGLADSCR(0, 0).CsrY = LADSCR(0, 0).CsrY
    End Sub


    ' シミュレーションモニタ
    Private Sub DspSim()
        ' i is the row and j the column of mSimScr, and image 7*i+j is the matching symbol
        ' control; row 2, column 3 uses imgSym(17).
        Dim i As Integer, j As Integer
        Dim coilNum As String

        For i = 0 To 6
            For j = 0 To 6
                ' The I/O number is taken from the cell's address once and used by each symbol
                ' case.
                coilNum = PickOutIONumber(mSimScr(j, i).Addr)
                Select Case mSimScr(j, i).Sym
                    ' The lit icon marks an on bit for an A symbol but an off bit for a B symbol.
                    Case "A"
                        If ReadBit(coilNum) = True Then
                            imgSym(7 * i + j).Image = frmIcn.ICN_AG.Image
                        Else
                            imgSym(7 * i + j).Image = frmIcn.ICN_A.Image
                        End If
                    Case "B"
                        If ReadBit(coilNum) = False Then
                            imgSym(7 * i + j).Image = frmIcn.ICN_BG.Image
                        Else
                            imgSym(7 * i + j).Image = frmIcn.ICN_B.Image
                        End If
                    Case "C"
                        ' A coil whose address does not start with the word [CLR] shows its bit
                        ' and, for a T or C number, its current word value in this row's label; a
                        ' [CLR] coil reads its state through ReadBitCLRC and leaves the label
                        ' alone.
                        If Read1stWord(mSimScr(j, i).Addr) <> "[CLR]" Then
                            If ReadBit(coilNum) = True Then
                                imgSym(7 * i + j).Image = frmIcn.ICN_CG.Image
                            Else
                                imgSym(7 * i + j).Image = frmIcn.ICN_C.Image
                            End If

                            If Mid(coilNum, 1, 1) = "T" Or Mid(coilNum, 1, 1) = "C" Then
                                ' The label is per row, so a later coil in the same row overwrites
                                ' it, and a coil that is neither T nor C clears it.
                                lblKeikachi(i).Text = "( " + CStr(ReadWord(coilNum)) + " )"
                            Else
                                lblKeikachi(i).Text = ""
                            End If
                        ElseIf ReadBitCLRC(coilNum) = True Then
                            imgSym(7 * i + j).Image = frmIcn.ICN_CG.Image
                        Else
                            imgSym(7 * i + j).Image = frmIcn.ICN_C.Image
                        End If
                    Case Else
                End Select
            Next
        Next

        ' スキャンカウンタ表示
        mSimScan += 1
        ' The counter wraps from 999 to 0, so at most three digits are shown.
        mSimScan = mSimScan Mod 1000

        lblKeikachi(7).Text = "SCAN:" + CStr(mSimScan)
        lblKeikachi(7).BackColor = Color.Cyan

        ' Each monitor slot from 0 to gMaxMonList inclusive is refreshed: empty slots only get a
        ' white background, W addresses show a decimal word, and the rest show 0 or 1 on a white
        ' or green background.
        For i = 0 To gMaxMonList
            If frmSimMon.lblAddr(i).Text = "" Then
                frmSimMon.lblData(i).BackColor = Color.White
            ElseIf Mid(frmSimMon.lblAddr(i).Text, 1, 1) = "W" Then
                frmSimMon.lblData(i).Text = ReadWordForMon10(frmSimMon.lblAddr(i).Text)
            Else
                If ReadBit(frmSimMon.lblAddr(i).Text) = False Then
                    frmSimMon.lblData(i).Text = "0"
                    frmSimMon.lblData(i).BackColor = Color.White
                Else
                    frmSimMon.lblData(i).Text = "1"
                    frmSimMon.lblData(i).BackColor = Color.LightGreen
                End If

            End If

            ' The second column shows the word value in brackets for T and C addresses and the hex
            ' word after a $ for W addresses; an empty slot falls to the else branch and is
            ' blanked.
            If Mid(frmSimMon.lblAddr(i).Text, 1, 1) = "T" Or Mid(frmSimMon.lblAddr(i).Text, 1, 1) = "C" Then
                frmSimMon.lblKeik(i).Text = "(" + CStr(ReadWord(frmSimMon.lblAddr(i).Text)) + ")"
            Else
                If Mid(frmSimMon.lblAddr(i).Text, 1, 1) = "W" Then
                    frmSimMon.lblKeik(i).Text = "($" + ReadWordForMon16(frmSimMon.lblAddr(i).Text) + ")"
                Else
                    frmSimMon.lblKeik(i).Text = ""
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Returns the chosen path, or an empty string when the dialog is not confirmed with OK;
    ''' SubFileOpen treats the empty string as a cancel.
    ''' </summary>
    Private Function GetOpenFileName(ByVal FILEFILTER As String, ByVal DLGTITLE As String) As String

        OpenFileDialog1.Title = DLGTITLE        ' ダイアログタイトル
        OpenFileDialog1.Filter = FILEFILTER

        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            GetOpenFileName = OpenFileDialog1.FileName
            Exit Function
        Else
            GetOpenFileName = ""
            Exit Function
        End If
    End Function

    ''' <summary>
    ''' Like GetOpenFileName, but the name is pre-filled so the dialog opens on the given file; an
    ''' empty result means the save was cancelled.
    ''' </summary>
    Private Function GetSaveFileName(ByVal FILEFILTER As String, ByVal DLGTITLE As String, ByVal NAME As String) As String

        SaveFileDialog1.Title = DLGTITLE        ' ダイアログタイトル
        SaveFileDialog1.Filter = FILEFILTER
        SaveFileDialog1.FileName = NAME ' 標準ファイル名

        If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
            GetSaveFileName = SaveFileDialog1.FileName
            Exit Function
        Else
            GetSaveFileName = ""
            Exit Function
        End If
    End Function

    ''' <summary>
    ''' Same as GetSaveFileName, but on SaveFileDialog2, so its title, filter and file name are set
    ''' apart from those of the first dialog.
    ''' </summary>
    Private Function GetSaveFileName2(ByVal FILEFILTER As String, ByVal DLGTITLE As String, ByVal NAME As String) As String

        SaveFileDialog2.Title = DLGTITLE        ' ダイアログタイトル
        SaveFileDialog2.Filter = FILEFILTER
        SaveFileDialog2.FileName = NAME ' 標準ファイル名

        If SaveFileDialog2.ShowDialog() = DialogResult.OK Then
            GetSaveFileName2 = SaveFileDialog2.FileName
            Exit Function
        Else
            GetSaveFileName2 = ""
            Exit Function
        End If
    End Function


    ' デフォルト変換条件設定
    Private Sub InitCdtVal()

        ' Puts the shared conversion settings in gCnvCdt back to their defaults.
        gCnvCdt.MPU = "C言語"
        gCnvCdt.OptLad = -1
        gCnvCdt.CnvOpt = "" ' 最適化文字列
        gCnvCdt.Memo = "" ' 備考
    End Sub

    ' 新規ﾌｧｲﾙを開く
    Private Sub MnuFileNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileNew.Click

        ' Any open program comment window is closed before the unsaved-change prompt.
        If frmPrgCmnt.Visible Then
            frmPrgCmnt.Close()
        End If

        ' With unsaved changes, Cancel keeps everything, Yes saves first, and No discards the
        ' changes and starts a new program.
        If gCngLadPrgFlag Then
            Select Case MsgBox("プログラムの内容が変更されています。" + vbCrLf + "変更を保存しますか？" _
                               , vbYesNoCancel + vbQuestion + vbDefaultButton1, My.Application.Info.ProductName)
                Case MsgBoxResult.Cancel
                    Exit Sub
                Case MsgBoxResult.Yes
                    SubFileSave()
                    ' A cancelled or failed save leaves the flag set and the program as it is.
                    If gCngLadPrgFlag Then Exit Sub
                Case Else
            End Select
        End If
        SubFileNew()
        Exit Sub
    End Sub

    ' 既存ﾌｧｲﾙを開く
    Private Sub MnuFileOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileOpen.Click
        If frmPrgCmnt.Visible Then
            frmPrgCmnt.Close()
        End If
        ' With MENU True, the empty name is ignored and SubFileOpen asks for the file itself.
        SubFileOpen("", True)
    End Sub
    ''' <summary>
    ''' MENU True means a menu open: the user is offered a save of unsaved changes, with Yes or No
    ''' and no Cancel, and then picks the file; MENU False opens FILE_NAME directly without asking.
    ''' </summary>
    Private Sub SubFileOpen(ByVal FILE_NAME As String, ByVal MENU As Boolean)
        Dim i As Integer, x As Integer, y As Integer
        Dim buf As String
        Dim csum As Long = 0

        If MENU Then
            If gCngLadPrgFlag Then
                Select Case MsgBox("プログラムの内容が変更されています。" + vbCrLf + "変更を保存しますか？" _
                                   , vbYesNo + vbQuestion + vbDefaultButton1, My.Application.Info.ProductName)
                    Case MsgBoxResult.Yes
                        SubFileSave()
                        ' If the save did not clear the modified flag, the open is abandoned and
                        ' the current program stays loaded.
                        If gCngLadPrgFlag Then Exit Sub
                    Case Else
                End Select
            End If

            buf = GetOpenFileName("ﾌﾟﾛｸﾞﾗﾑﾌｧｲﾙ(*.lad)|*.lad|すべてのﾌｧｲﾙ(*.*)|*.*", My.Application.Info.ProductName + " [ ﾌﾟﾛｸﾞﾗﾑﾌｧｲﾙを開く ]")
            If buf = "" Then
                Exit Sub
            End If
            gNowLadFileName = buf
        Else
            gNowLadFileName = FILE_NAME
        End If

        ' File number 1 is also used by SubFileSaveAs. A file cut short is taken as corrupt.
        On Error GoTo L0
        FileOpen(1, gNowLadFileName, OpenMode.Input)

        ' Every line read before the #SUM line is added to csum, the same set of lines
        ' SubFileSaveAs sums when writing.
        buf = LineInput(1)
        CalcSum(buf, csum)


        ' LAD0 and LAD1 headers are read the same way; any other first line falls through to the
        ' corrupt-file message.
        If buf = "#TYPE=LAD0" Or buf = "#TYPE=LAD1" Then
            buf = LineInput(1)
            CalcSum(buf, csum)
            ' A missing row count jumps to L1, which closes the file and resets to a new program
            ' without the corrupt-file message.
            If Mid(buf, 1, 6) <> "#SIZE=" Then
                GoTo L1
            End If
            mLastLadPrg = Val(Mid(buf, 7))
            ' Row indexes run from 0 to mLastLadPrg-1, and that last index may not exceed
            ' gMaxLadPrgY; a rejection skips the corrupt-file message and resets to a new program.
            If mLastLadPrg - 1 > gMaxLadPrgY Then
                MsgBox("回路行数が規定の範囲を超えているため読み込みできません。" _
                       , vbExclamation, My.Application.Info.ProductName)
                GoTo L1
            End If
            ' Each row holds seven cell lines: character 1 is the symbol, characters 2 to 5 are
            ' the up, down, left and right links, and the rest is the address.
            For y = 0 To mLastLadPrg - 1
                For x = 0 To 6
                    buf = LineInput(1)
                    CalcSum(buf, csum)
                    mLadPrg(x, y).Sym = Mid(buf, 1, 1)
                    mLadPrg(x, y).Up = Mid(buf, 2, 1)
                    mLadPrg(x, y).Down = Mid(buf, 3, 1)
                    mLadPrg(x, y).Left = Mid(buf, 4, 1)
                    mLadPrg(x, y).Right = Mid(buf, 5, 1)
                    mLadPrg(x, y).Addr = Mid(buf, 6)
                Next
            Next

            buf = LineInput(1)
            CalcSum(buf, csum)
            If buf = "#END" Then

                buf = LineInput(1)
                CalcSum(buf, csum)
                ' The comment section has its own #SIZE line; in each comment line the first four
                ' characters are the address and the rest is the text.
                If Mid(buf, 1, 6) = "#SIZE=" Then
                    gLastCmntList = Val(Mid(buf, 7))
                    For i = 0 To gLastCmntList - 1
                        buf = LineInput(1)
                        CalcSum(buf, csum)
                        gCmntList(i).Addr = Mid(buf, 1, 4)
                        gCmntList(i).Cmnt = Mid(buf, 5)
                    Next

                    buf = LineInput(1)
                    CalcSum(buf, csum)
                    If buf = "#END" Then
                        ' The #SUM line itself is not added to csum, matching the writer, which
                        ' prints it after summing.
                        buf = LineInput(1)

                        ' Loading continues without asking when the line starts with #SUM= and its
                        ' value equals csum; otherwise the user is asked, and only No stops it,
                        ' which falls through to the corrupt-file message.
                        If Not (Mid(buf, 1, 5) <> "#SUM=" Or Not (Val(Mid(buf, 6)) = csum)) _
                            OrElse MsgBox("サム値が異常です。読み込みを継続しますか？" + vbCrLf _
                                          + vbCrLf _
                                          + "(意図的に旧ラダー図開発ツール(LD Cv!)で作成したプログラムを読み込む場合は処理を継続してください)" _
                                          , vbYesNo + vbCritical + vbQuestion, My.Application.Info.ProductName) <> vbNo Then

                            gPrgCmnt = ""
                            ' Every remaining line up to end of file becomes the program comment,
                            ' each followed by CrLf.
                            Do Until EOF(1)
                                buf = LineInput(1)
                                gPrgCmnt = gPrgCmnt + buf + vbCrLf
                            Loop

                            FileClose(1)

                            ' After a good load the cursor and view return to the top, the
                            ' selection is cleared with -1, read mode is set and the program
                            ' counts as unchanged.
                            mCsrLadPrg = 0
                            mViewLadPrg = 0
                            mSelLadPrg = -1

                            CngEditMode(0)
                            mSimFlag = 0
                            gCngLadPrgFlag = False

                            DspLadPrg()

                            Exit Sub
                        End If
                    End If
                End If
            End If
        End If

' Reached by any runtime error after On Error and by every failed format check; execution runs on
' into L1, so the file is closed and a new program is started in place of the partial load.
L0:
        MsgBox("ファイルが壊れているか、プログラムファイルではありません。" _
               , vbExclamation, My.Application.Info.ProductName)

L1:
        FileClose(1)

        SubFileNew()

    End Sub

    ' ﾌｧｲﾙ上書き保存
    Private Sub MnuFileSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileSave.Click
        SubFileSave()
    End Sub

    Private Sub SubFileSave()
        ' if frmPrgCmnt is opened, close it
        If frmPrgCmnt.Visible Then
            frmPrgCmnt.Close()
        End If
        ' A new program, named "未定義.lad" by SubFileNew, is first asked for a name; cancelling
        ' returns without saving.
        If gNowLadFileName = gFileNameDefault & ".lad" Then

            Dim buf As String

            buf = GetSaveFileName("ﾌﾟﾛｸﾞﾗﾑﾌｧｲﾙ(*.lad)|*.lad|すべてのﾌｧｲﾙ(*.*)|*.*", My.Application.Info.ProductName _
                                  + " [ ﾌﾟﾛｸﾞﾗﾑﾌｧｲﾙを保存 ]", gNowLadFileName)
            If buf = "" Then
                Exit Sub
            End If
            gNowLadFileName = buf
            SubFileSaveAs()
        End If

        ' Writes under gNowLadFileName, whether it was already set or was just chosen above.
        SubFileSaveAs()
    End Sub

    ' 名前を付けて保存
    Private Sub MnuFileSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileSaveAs.Click
        If frmPrgCmnt.Visible Then
            frmPrgCmnt.Close()
        End If
        Dim buf As String

        buf = GetSaveFileName("ﾌﾟﾛｸﾞﾗﾑﾌｧｲﾙ(*.lad)|*.lad|すべてのﾌｧｲﾙ(*.*)|*.*", My.Application.Info.ProductName _
                              + " [ ﾌﾟﾛｸﾞﾗﾑﾌｧｲﾙを保存 ]", gNowLadFileName)

        ' Cancelling keeps the current name and writes nothing.
        If buf = "" Then Exit Sub

        gNowLadFileName = buf
        SubFileSaveAs()
    End Sub

    ' ﾌｧｲﾙに保存(全般)
    Private Sub SubFileSaveAs()
        Dim x As Integer, y As Integer
        Dim csum As Long = 0

        ' Any failure while opening or writing jumps to L0, which reports it and closes file 1,
        ' leaving gCngLadPrgFlag set.
        On Error GoTo L0

        ' OpenMode.Output replaces any existing content, and the header written next is always
        ' LAD1, so a LAD0 file is saved back as LAD1.
        FileOpen(1, gNowLadFileName, OpenMode.Output)


        ' CalcSum returns the line it adds to csum, so each Print both writes and sums. The line
        ' order must stay the same as SubFileOpen reads it.
        Print(1, CalcSum("#TYPE=LAD1", csum) + vbCrLf)

        ' Str puts a leading space before a non-negative number, which Trim removes, so 12 rows
        ' give the line #SIZE=12.
        Print(1, CalcSum("#SIZE=" + Trim(Str(mLastLadPrg)), csum) + vbCrLf)

        If mLastLadPrg <> 0 Then
            For y = 0 To mLastLadPrg - 1
                For x = 0 To 6
                    ' The five one-character fields and the address are joined in the order in
                    ' which SubFileOpen splits them by position.
                    Print(1, CalcSum(mLadPrg(x, y).Sym + mLadPrg(x, y).Up + mLadPrg(x, y).Down + mLadPrg(x, y).Left _
                                     + mLadPrg(x, y).Right + mLadPrg(x, y).Addr, csum) + vbCrLf)
                Next
            Next
        End If
        Print(1, CalcSum("#END", csum) + vbCrLf)

        Print(1, CalcSum("#SIZE=" + Trim(Str(gLastCmntList)), csum) + vbCrLf)

        If gLastCmntList <> 0 Then
            For x = 0 To gLastCmntList - 1
                Print(1, CalcSum(gCmntList(x).Addr + gCmntList(x).Cmnt, csum) + vbCrLf)
            Next
        End If
        Print(1, CalcSum("#END", csum) + vbCrLf)

        ' The checksum line is written outside CalcSum, and the program comment after it is not
        ' summed either, as the reader expects.
        Print(1, "#SUM=" + Trim(Str(csum)) + vbCrLf)
        Print(1, gPrgCmnt)

        FileClose(1)

        ' Running the current mode again refreshes the title with the new file name before the
        ' program is marked unchanged.
        CngEditMode(mEditMode)
        gCngLadPrgFlag = False

        Exit Sub
L0:
        MsgBox("プログラム保存中に異常が発生しました。", vbExclamation, My.Application.Info.ProductName)
        FileClose(1)
    End Sub
End Class
