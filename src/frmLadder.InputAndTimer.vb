' Handles the ladder editor's keyboard, mouse, menu and timer input, and drives the simulation
' loop. mEditMode picks the behavior. At 0 the diagram is shown line by line, with mCsrLadPrg as
' the cursor line and mSelLadPrg as the other end of a selection (-1 when none), redrawn by
' DspLadPrg. At 1 or 2 a grid of 7 columns held in mEditBuf is edited, with its cursor kept in
' mEditBuf(0, 0).CsrX/CsrY and redrawn by DspEdtBuf. Handlers change this shared state first and
' then call the matching redraw, while Timer1 applies queued dialog inputs and runs ExecPlc and
' DspSim when simulating in mode 0.
Partial Public Class frmLadder
    Inherits System.Windows.Forms.Form

    Private Sub MnuSimWD_Click(sender As System.Object, e As System.EventArgs) Handles mnuSimWD.Click

        ' The word-data dialog opens only while the diagram is shown, never during cell editing.
        If mEditMode = 0 Then
            frmWD.ShowDialog()
        End If
    End Sub

    Private Sub MnuHelpAbout_Click(sender As System.Object, e As System.EventArgs) Handles mnuHelpAbout.Click

        frmAbout.ShowDialog()

    End Sub

    Private Sub MnuTestStatus_Click(sender As System.Object, e As System.EventArgs) Handles mnuTestStatus.Click
        ' Read-only dump of the shared editor state; the cursor shown is the one kept in
        ' mEditBuf(0, 0), whatever the mode.
        MsgBox("システム内部状態" & vbCrLf &
                "編集モード(読出ﾓｰﾄﾞ=0/変更ﾓｰﾄﾞ=1/挿入ﾓｰﾄﾞ=2)：" & mEditMode & vbCrLf &
                "挿入/変更モード時のセルカーソル：" & "(" & mEditBuf(0, 0).CsrX & "," & mEditBuf(0, 0).CsrY & ")" & vbCrLf &
                "ラダー図の使用行数：" & mLastLadPrg & vbCrLf &
                "クリップボードの使用行数：" & mLastLadClp & vbCrLf &
                "変換言語プログラムの使用行数：" & mLastAsmPrg, MsgBoxStyle.Information, My.Application.Info.ProductName)
    End Sub

    Private Sub MnuTestVer_Click(sender As System.Object, e As System.EventArgs) Handles mnuTestVer.Click
        MsgBox("詳細バージョン" & vbCrLf & " Version " & My.Application.Info.Version.ToString, MsgBoxStyle.Information, My.Application.Info.ProductName)
    End Sub

    '2018.11.21 add start -----
    Private Sub MnuHideCellCut_Click(sender As Object, e As EventArgs) Handles mnuHideCellCut.Click
        If mEditMode = 1 Or mEditMode = 2 Then
            ' The cell clipboard holds the cursor cell's Sym, Right and Addr, plus the Left of the
            ' cell at X + 1 in the same row.
            mCellClp_Sym = mEditBuf(mEditBuf(0, 0).CsrX, mEditBuf(0, 0).CsrY).Sym
            mCellClp_Right = mEditBuf(mEditBuf(0, 0).CsrX, mEditBuf(0, 0).CsrY).Right
            mCellClp_Addr = mEditBuf(mEditBuf(0, 0).CsrX, mEditBuf(0, 0).CsrY).Addr
            ' Column 6 is the last one (cursor X comes from an index Mod 7), so it has no right
            ' neighbor and "N" is stored instead.
            If mEditBuf(0, 0).CsrX < 6 Then
                mCellClp_Left = mEditBuf(mEditBuf(0, 0).CsrX + 1, mEditBuf(0, 0).CsrY).Left
            Else
                mCellClp_Left = "N"
            End If

            ' The clipboard fields were filled first, so the cell can now be reset to Sym "S",
            ' Right "N" and a blank Addr.
            mEditBuf(mEditBuf(0, 0).CsrX, mEditBuf(0, 0).CsrY).Sym = "S"
            mEditBuf(mEditBuf(0, 0).CsrX, mEditBuf(0, 0).CsrY).Right = "N"
            mEditBuf(mEditBuf(0, 0).CsrX, mEditBuf(0, 0).CsrY).Addr = ""

            ' For X from 0 to 6 this test matches the X < 6 used in copy and paste; the neighbor's
            ' Left is set to "N" as well.
            If mEditBuf(0, 0).CsrX <> 6 Then
                mEditBuf(mEditBuf(0, 0).CsrX + 1, mEditBuf(0, 0).CsrY).Left = "N"
            End If
            Call DspEdtBuf()
        End If
    End Sub

    Private Sub MnuHideCellCopy_Click(sender As Object, e As EventArgs) Handles mnuHideCellCopy.Click
        If mEditMode = 1 Or mEditMode = 2 Then
            mCellClp_Sym = mEditBuf(mEditBuf(0, 0).CsrX, mEditBuf(0, 0).CsrY).Sym
            mCellClp_Right = mEditBuf(mEditBuf(0, 0).CsrX, mEditBuf(0, 0).CsrY).Right
            mCellClp_Addr = mEditBuf(mEditBuf(0, 0).CsrX, mEditBuf(0, 0).CsrY).Addr
            If mEditBuf(0, 0).CsrX < 6 Then
                mCellClp_Left = mEditBuf(mEditBuf(0, 0).CsrX + 1, mEditBuf(0, 0).CsrY).Left
            Else
                mCellClp_Left = "N"
            End If
            ' Copy changes no cell; the redraw only refreshes the grid.
            Call DspEdtBuf()
        End If
    End Sub

    Private Sub MnuHideCellPaste_Click(sender As Object, e As EventArgs) Handles mnuHideCellPaste.Click
        If mEditMode = 1 Or mEditMode = 2 Then
            mEditBuf(mEditBuf(0, 0).CsrX, mEditBuf(0, 0).CsrY).Sym = mCellClp_Sym
            mEditBuf(mEditBuf(0, 0).CsrX, mEditBuf(0, 0).CsrY).Right = mCellClp_Right
            mEditBuf(mEditBuf(0, 0).CsrX, mEditBuf(0, 0).CsrY).Addr = mCellClp_Addr
            ' At column 6 the stored Left has nowhere to go, so pasting there restores only Sym,
            ' Right and Addr.
            If (mEditBuf(0, 0).CsrX < 6) Then
                mEditBuf(mEditBuf(0, 0).CsrX + 1, mEditBuf(0, 0).CsrY).Left = mCellClp_Left
            End If
            Call DspEdtBuf()
        End If
    End Sub
    '2018.11.21 add end -----

    Private Sub frmLadder_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Dim mSetEndFlg As Boolean

        ' Set True and not changed in this handler, so the Shift branches below always run their
        ' body.
        mSetEndFlg = True

        If mEditMode = 0 Then       'R.ラダー図表示中
            Select Case (e.KeyCode)
                Case Keys.Escape
                    ' Escape first clears an active selection; only when there is none does it
                    ' open the File menu.
                    If mSelLadPrg <> -1 Then
                        mSelLadPrg = -1
                        DspLadPrg()
                    Else
                        mnuFile.ShowDropDown()
                    End If

                Case Keys.Up
                    Select Case e.Shift
                        Case False
                            '選択解除（^up/'(^)/^down）
                            mSelLadPrg = -1
                            ' A plain Up drops any selection and moves the cursor line, passing
                            ' the view start mViewLadPrg along with it.
                            LineCsrUp(mCsrLadPrg, mViewLadPrg)
                            DspLadPrg()
                        Case True
                            If mSetEndFlg = True Then
                                '選択開始('(^)'/^up/^up)
                                If mSelLadPrg = -1 Then
                                    mSelLadPrg = mCsrLadPrg
                                End If
                                LineCsrUp(mSelLadPrg, mViewLadPrg)
                                DspLadPrg()
                            End If
                    End Select

                Case Keys.Down
                    Select Case e.Shift
                        Case False
                            '選択解除(^down/'(^)/^up）
                            mSelLadPrg = -1
                            ' Down also passes mLastLadPrg, the count of used diagram lines.
                            LineCsrDown(mCsrLadPrg, mViewLadPrg, mLastLadPrg)
                            DspLadPrg()
                        Case True
                            If mSetEndFlg = True Then
                                '選択開始(^down/^down/'(^))
                                If mSelLadPrg = -1 Then
                                    mSelLadPrg = mCsrLadPrg
                                End If
                                LineCsrDown(mSelLadPrg, mViewLadPrg, mLastLadPrg)
                                DspLadPrg()
                            End If
                    End Select

                Case Keys.Enter
                    ' Enter opens the Edit menu normally and the Sim menu while the simulator is
                    ' on.
                    If mSimFlag = False Then
                        mnuEdit.ShowDropDown()
                    Else
                        mnuSim.ShowDropDown()
                    End If

            End Select

        ElseIf (mEditMode = 1 Or mEditMode = 2) Then    'R.セル編集中
            Select Case (e.KeyCode)
                Case Keys.Up
                    ' Arrow keys move the grid cursor kept in mEditBuf(0, 0); CsrUp and the others
                    ' get the whole buffer.
                    CsrUp(mEditBuf)
                    DspEdtBuf()
                Case Keys.Down
                    CsrDown(mEditBuf)
                    DspEdtBuf()
                Case Keys.Left
                    CsrLeft(mEditBuf)
                    DspEdtBuf()
                Case Keys.Right
                    CsrRight(mEditBuf)
                    DspEdtBuf()
                Case Keys.Enter      'R.シンボル[Enter]
                    ' Enter opens the Symbol menu for the cursor cell.
                    mnuSym.ShowDropDown()
                Case Keys.Escape
                    mnuEdit.ShowDropDown()
            End Select
        End If
    End Sub

    Private Sub imgSym_Click(sender As Object, e As EventArgs)

        If (mEditMode = 2 Or mEditMode = 1) Then       'R.変更中=2 又は挿入中=1,その他は0
            ' The control's Name is read with Val as a cell index laid out row by row, 7 per row:
            ' an index of 16 gives X = 16 Mod 7 = 2 and Y = 16 \ 7 = 2. A click on the cell
            ' already under the cursor opens the Symbol menu; any other click only moves the
            ' cursor.
            If mEditBuf(0, 0).CsrX = Val(CType(sender, PictureBox).Name) Mod 7 And
                    mEditBuf(0, 0).CsrY = Val(CType(sender, PictureBox).Name) \ 7 Then
                mnuSym.ShowDropDown()
                DspEdtBuf()
            Else
                mEditBuf(0, 0).CsrX = Val(CType(sender, PictureBox).Name) Mod 7
                mEditBuf(0, 0).CsrY = Val(CType(sender, PictureBox).Name) \ 7
                DspEdtBuf()
            End If
        End If
    End Sub

    Private Sub imgSymL_Click(sender As Object, e As EventArgs)
        If (mEditMode = 2 Or mEditMode = 1) Then       'R.変更中=2 又は挿入中=1,その他は0
            ' Clicks on this part of a cell only move the cursor, using the same index mapping as
            ' imgSym_Click.
            mEditBuf(0, 0).CsrX = Val(CType(sender, PictureBox).Name) Mod 7
            mEditBuf(0, 0).CsrY = Val(CType(sender, PictureBox).Name) \ 7
            DspEdtBuf()
        End If
    End Sub

    Private Sub imgLeft_Click(sender As Object, e As EventArgs)
        If mEditMode = 2 Or mEditMode = 1 Then       'R.変更中=2 又は挿入中=1,その他は0
            ' Same mapping as imgSym_Click; moves the cursor without opening a menu.
            mEditBuf(0, 0).CsrX = Val(CType(sender, PictureBox).Name) Mod 7
            mEditBuf(0, 0).CsrY = Val(CType(sender, PictureBox).Name) \ 7
            DspEdtBuf()
        End If
    End Sub

    Private Sub imgLowerL_Click(sender As Object, e As EventArgs)
        If mEditMode = 2 Or mEditMode = 1 Then       'R.変更中=2 又は挿入中=1,その他は0
            ' Same mapping as imgSym_Click; moves the cursor without opening a menu.
            mEditBuf(0, 0).CsrX = Val(CType(sender, PictureBox).Name) Mod 7
            mEditBuf(0, 0).CsrY = Val(CType(sender, PictureBox).Name) \ 7
            DspEdtBuf()
        End If
    End Sub

    Private Sub imgLower_Click(sender As Object, e As EventArgs)
        If mEditMode = 2 Or mEditMode = 1 Then       'R.変更中=2 又は挿入中=1,その他は0
            ' Same mapping as imgSym_Click; moves the cursor without opening a menu.
            mEditBuf(0, 0).CsrX = Val(CType(sender, PictureBox).Name) Mod 7
            mEditBuf(0, 0).CsrY = Val(CType(sender, PictureBox).Name) \ 7
            DspEdtBuf()
        End If
    End Sub

    Private Sub imgSymR_Click(sender As Object, e As EventArgs)
        If mEditMode = 2 Or mEditMode = 1 Then       'R.変更中=2 又は挿入中=1,その他は0
            ' Same mapping as imgSym_Click; moves the cursor without opening a menu.
            mEditBuf(0, 0).CsrX = Val(CType(sender, PictureBox).Name) Mod 7
            mEditBuf(0, 0).CsrY = Val(CType(sender, PictureBox).Name) \ 7
            DspEdtBuf()
        End If
    End Sub

    Private Sub lblLineNo_Click(sender As Object, e As EventArgs)
        If mEditMode = 0 Then
            'R.ラダー図選択中=0
            If Control.ModifierKeys = Keys.Shift Then
                ' The label's Text is taken as the line number; Shift+click sets only the
                ' selection end, leaving the cursor line as the anchor.
                mSelLadPrg = Val(CType(sender, Label).Text)
                DspLadPrg()
            Else
                ' Clicking the line that already has the cursor opens the Edit menu and clears the
                ' selection; clicking another line moves the cursor there.
                If mCsrLadPrg = Val(CType(sender, Label).Text) Then
                    mnuEdit.ShowDropDown()
                    mSelLadPrg = -1
                    DspLadPrg()
                Else
                    mCsrLadPrg = Val(CType(sender, Label).Text)
                    mSelLadPrg = -1
                    DspLadPrg()
                End If
            End If
        End If
    End Sub

    Private Sub VsbLadScr_Scroll(sender As Object, e As ScrollEventArgs) Handles VsbLadScr.Scroll
        If mEditMode = 0 Then
            ' The scroll value becomes mViewLadPrg, the same view start the line cursor moves use;
            ' scrolling is ignored during cell editing.
            mViewLadPrg = VsbLadScr.Value
            Call DspLadPrg()
        End If
    End Sub


    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick

        ' Inputs and scans run only while the diagram is shown and the simulator is on; otherwise
        ' a tick does nothing.
        If ((mEditMode = 0) And (mSimFlag = True)) Then

            ' Each dialog leaves an address and value in global fields, and a non-empty address
            ' marks a pending write. Clearing the address after writing applies each value once.
            If gAddrOfSetResInpBox <> "" Then
                ' Set/reset input is written as a bit; the TK, CK and WD inputs below are written
                ' as words.
                Call WriteBit(gAddrOfSetResInpBox, gDataOfSetResInpBox)
                gAddrOfSetResInpBox = ""
            End If

            If gAddrOfTKInpBox <> "" Then
                Call WriteWord(gAddrOfTKInpBox, gDataOfTKInpBox)
                gAddrOfTKInpBox = ""
            End If

            If gAddrOfCKInpBox <> "" Then
                Call WriteWord(gAddrOfCKInpBox, gDataOfCKInpBox)
                gAddrOfCKInpBox = ""
            End If

            '＊★   2015.08.05 Activate   ★＊
            If gAddrOfWDInpBox <> "" Then
                Call WriteWord(gAddrOfWDInpBox, gDataOfWDInpBox)
                gAddrOfWDInpBox = ""
            End If

            ' The queued writes go in before ExecPlc, so they are in place when it runs; DspSim
            ' then shows the resulting state.
            Call ExecPlc()

            Call DspSim()
        End If
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes the base form dispose even if disposing components throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
