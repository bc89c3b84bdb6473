' Builds and refreshes a seven-by-seven grid of ladder cells on the form, and asks about unsaved
' changes when the form closes. CreateLadScr must run first: it creates eight parallel arrays of
' 49 controls, one slot per cell, plus seven row-number labels and eight value labels, and lays
' them out from the position of element 0. DspLadPrg then copies a seven-row window of mLadPrg,
' starting at row mViewLadPrg, into mRealLadScr. It converts that into mImgLadScr and hands it to
' DspVirtualLadScr, which turns each cell's codes into icons and text. Comment labels are filled
' from the I/O-number labels, so ShowCmntOnScr only gives correct text after DspVirtualLadScr has
' run.
Option Strict Off
Option Explicit On

Partial Public Class frmLadder
    Inherits System.Windows.Forms.Form

    '---------------------------------------------
    '　ラダープログラムの本体

    Private Sub CreateLadScr()
        ' Creates every grid control, sizes it and places it. Cell index k maps to column k Mod 7
        ' and row k \ 7, so index 9 is column 2, row 1.
        Dim i As Short

        ' Layout is suspended while roughly four hundred controls are added, and resumed without a
        ' forced layout pass at the end.
        SuspendLayout()

        ' ReDim with an upper bound of 48 gives 49 elements, 0 to 48, which is one per cell of the
        ' seven-by-seven grid.
        ReDim imgSym(48)
        For i = 0 To 48
            imgSym(i) = New System.Windows.Forms.PictureBox
            AddHandler imgSym(i).Click, AddressOf imgSym_Click
        Next i

        Controls.AddRange(imgSym)
        ' Only element 0 is placed here. Its Left and Top serve as the origin for the whole array
        ' in the placement loop further down.
        imgSym(0).Left = 94
        imgSym(0).Top = 42

        For i = 0 To 48
            ' The symbol boxes are named by their bare index, while every other array uses a
            ' prefix plus the index.
            imgSym(i).Name = i.ToString
            imgSym(i).Image = frmIcn.ICN_A.Image
            imgSym(i).Width = 32
            imgSym(i).Height = 32
            imgSym(i).SizeMode = PictureBoxSizeMode.CenterImage
        Next i

        ReDim imgSymL(48)
        For i = 0 To 48
            imgSymL(i) = New System.Windows.Forms.PictureBox
            AddHandler imgSymL(i).Click, AddressOf imgSymL_Click
        Next

        Controls.AddRange(imgSymL)
        imgSymL(0).Left = 78
        imgSymL(0).Top = 42

        For i = 0 To 48
            imgSymL(i).Name = "imgSymL" & i.ToString
            imgSymL(i).Image = frmIcn.ICN_0011.Image
            imgSymL(i).Width = 16
            imgSymL(i).Height = 32
            imgSymL(i).SizeMode = PictureBoxSizeMode.CenterImage
        Next i

        ReDim imgSymR(48)

        For i = 0 To 48
            imgSymR(i) = New System.Windows.Forms.PictureBox
            AddHandler imgSymR(i).Click, AddressOf imgSymR_Click
        Next

        Controls.AddRange(imgSymR)
        imgSymR(0).Left = 126
        imgSymR(0).Top = 42

        For i = 0 To 48
            imgSymR(i).Name = "imgSymR" & i.ToString
            imgSymR(i).Image = frmIcn.ICN_0011.Image
            imgSymR(i).Width = 40
            imgSymR(i).Height = 32
            imgSymR(i).SizeMode = PictureBoxSizeMode.StretchImage
        Next i

        ReDim imgLeft(48)
        For i = 0 To 48
            imgLeft(i) = New System.Windows.Forms.PictureBox
            AddHandler imgLeft(i).Click, AddressOf imgLeft_Click
        Next

        Controls.AddRange(imgLeft)
        imgLeft(0).Left = 62
        imgLeft(0).Top = 42

        For i = 0 To 48
            imgLeft(i).Name = "imgLeft" & i.ToString
            imgLeft(i).Image = frmIcn.ICN_1111.Image
            imgLeft(i).Width = 16
            imgLeft(i).Height = 32
            imgLeft(i).SizeMode = PictureBoxSizeMode.CenterImage
        Next i

        ReDim imgLower(48)
        For i = 0 To 48
            imgLower(i) = New System.Windows.Forms.PictureBox
            AddHandler imgLower(i).Click, AddressOf imgLower_Click
        Next

        Controls.AddRange(imgLower)
        imgLower(0).Left = 62
        imgLower(0).Top = 74

        For i = 0 To 48
            imgLower(i).Name = "imgLower" & i.ToString
            imgLower(i).Image = frmIcn.ICN_1100.Image
            imgLower(i).Width = 16
            imgLower(i).Height = 16
            imgLower(i).SizeMode = PictureBoxSizeMode.CenterImage
        Next i
        '=============
        ReDim imgLowerL(48)
        For i = 0 To 48
            imgLowerL(i) = New System.Windows.Forms.PictureBox
            AddHandler imgLowerL(i).Click, AddressOf imgLowerL_Click
        Next

        Controls.AddRange(imgLowerL)
        imgLowerL(0).Left = 62
        imgLowerL(0).Top = 90

        For i = 0 To 48
            imgLowerL(i).Name = "imgLowerL" & i.ToString
            imgLowerL(i).Image = frmIcn.ICN_1100.Image
            imgLowerL(i).Width = 16
            imgLowerL(i).Height = 16
            imgLowerL(i).SizeMode = PictureBoxSizeMode.CenterImage
        Next i
        '============

        ReDim lblIONo(48)
        For i = 0 To 48
            lblIONo(i) = New System.Windows.Forms.Label
        Next

        Controls.AddRange(lblIONo)
        lblIONo(0).Left = 78
        lblIONo(0).Top = 74

        For i = 0 To 48
            lblIONo(i).Name = "lblIONo" & i.ToString
            ' Placeholder text. DspVirtualLadScr overwrites it with each cell's address.
            lblIONo(i).Text = "123456789"
            lblIONo(i).Size = New System.Drawing.Size(80, 16)
            lblIONo(i).TextAlign = ContentAlignment.MiddleCenter
            lblIONo(i).BorderStyle = BorderStyle.None
        Next i
        '-----

        ReDim lblCmnt(48)
        For i = 0 To 48
            lblCmnt(i) = New System.Windows.Forms.Label
        Next

        Controls.AddRange(lblCmnt)
        lblCmnt(0).Left = 78
        lblCmnt(0).Top = 90

        For i = 0 To 48
            lblCmnt(i).Name = "lblCmnt" & i.ToString
            ' Placeholder text. ShowCmntOnScr or HideCmntOnScr replaces it whenever DspLadPrg
            ' runs.
            lblCmnt(i).Text = "ｺﾚﾊｺﾒﾝﾄ"
            lblCmnt(i).Size = New System.Drawing.Size(88, 16)
            lblCmnt(i).TextAlign = ContentAlignment.MiddleCenter
            lblCmnt(i).BorderStyle = BorderStyle.None
        Next i

        ' Indexes 6, 13, … 48 are the last column of each row. Their comment labels are doubled to
        ' 176 pixels because ShowCmntOnScr may append a second comment to them.
        For i = 6 To 48 Step 7
            lblCmnt(i).Size = New System.Drawing.Size(176, 16)
        Next i

        '--------------------------------------------------------------
        ReDim lblLineNo(6)
        For i = 0 To 6
            lblLineNo(i) = New System.Windows.Forms.Label
            AddHandler lblLineNo(i).Click, AddressOf lblLineNo_Click
        Next

        Controls.AddRange(lblLineNo)
        lblLineNo(0).Left = 25
        lblLineNo(0).Top = 42

        For i = 0 To 6
            lblLineNo(i).Name = "lblLineNo" & i.ToString
            ' Placeholder. DspLadPrg blanks it and then writes the program row number.
            lblLineNo(i).Text = "0123" '文字列　ラインナンバー
            lblLineNo(i).Size = New System.Drawing.Size(32, 32)
            lblLineNo(i).BackColor = System.Drawing.Color.LightGray
            lblLineNo(i).TextAlign = ContentAlignment.MiddleCenter
        Next i

        '------
        ReDim lblKeikachi(7)
        For i = 0 To 7
            lblKeikachi(i) = New System.Windows.Forms.Label
        Next

        Controls.AddRange(lblKeikachi)
        lblKeikachi(0).Left = 780
        lblKeikachi(0).Top = 50

        For i = 0 To 7
            lblKeikachi(i).Name = "lblKeikachi" & i.ToString
            lblKeikachi(i).Text = "(0123)"
            lblKeikachi(i).Size = New System.Drawing.Size(64, 16)
            lblKeikachi(i).TextAlign = ContentAlignment.MiddleCenter
            lblKeikachi(i).BorderStyle = BorderStyle.None
        Next i

        Dim colPitch As Integer
        ' The column pitch runs from the left edge of imgLeft to the right edge of imgSymR. That
        ' is 126 - 62 + 40 = 104 pixels.
        colPitch = imgSymR(0).Left - imgLeft(0).Left + imgSymR(0).Width
        Dim rowPitch As Integer
        ' The row pitch runs from the top of imgLeft to the bottom of imgLowerL. That is 90 - 42 +
        ' 16 = 64 pixels.
        rowPitch = imgLowerL(0).Top - imgLeft(0).Top + imgLowerL(0).Height

        'イメージ座標を配置する
        For i = 0 To 48
            ' Element 0 is used as the base while it is itself reassigned. This is safe only
            ' because i = 0 adds zero offset, so its position is unchanged before later elements
            ' read it. Example: i = 9 puts imgSym at (94 + 2*104, 42 + 64) = (302, 106).
            imgSym(i).Location = New System.Drawing.Point(imgSym(0).Left + (i Mod 7) * colPitch, imgSym(0).Top + (i \ 7) * rowPitch)
            imgSymL(i).Location = New System.Drawing.Point(imgSymL(0).Left + (i Mod 7) * colPitch, imgSymL(0).Top + (i \ 7) * rowPitch)
            imgSymR(i).Location = New System.Drawing.Point(imgSymR(0).Left + (i Mod 7) * colPitch, imgSymR(0).Top + (i \ 7) * rowPitch)
            imgLeft(i).Location = New System.Drawing.Point(imgLeft(0).Left + (i Mod 7) * colPitch, imgLeft(0).Top + (i \ 7) * rowPitch)
            imgLower(i).Location = New System.Drawing.Point(imgLower(0).Left + (i Mod 7) * colPitch, imgLower(0).Top + (i \ 7) * rowPitch)
            imgLowerL(i).Location = New System.Drawing.Point(imgLowerL(0).Left + (i Mod 7) * colPitch, imgLowerL(0).Top + (i \ 7) * rowPitch)
            lblIONo(i).Location = New System.Drawing.Point(lblIONo(0).Left + (i Mod 7) * colPitch, lblIONo(0).Top + (i \ 7) * rowPitch)
            lblCmnt(i).Location = New System.Drawing.Point(lblCmnt(0).Left + (i Mod 7) * colPitch, lblCmnt(0).Top + (i \ 7) * rowPitch)
        Next i

        '行アドレスラベル
        For i = 0 To 6
            ' Row labels move only vertically, by the same 64-pixel row pitch, so row i lines up
            ' with grid row i.
            lblLineNo(i).Location = New System.Drawing.Point(lblLineNo(0).Left, lblLineNo(0).Top + i * rowPitch)
        Next i

        For i = 0 To 7
            ' Eight labels at the same pitch reach one row further than the seven grid rows.
            lblKeikachi(i).Location = New System.Drawing.Point(lblKeikachi(0).Left, lblKeikachi(0).Top + i * rowPitch)
        Next i

        ResumeLayout(False)

    End Sub

    ''' <summary>
    ''' Closes the comment window if it is open. If gCngLadPrgFlag is set, it offers to save before
    ''' exit. Either answer ends the process with End, so the rest of the normal close sequence does
    ''' not run. When nothing has changed, it only shows an exit notice and the close continues.
    ''' </summary>
    Private Sub frmLadder_Closing(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Dim buf As String

        If frmPrgCmnt.Visible Then
            frmPrgCmnt.Close()
        End If

        If gCngLadPrgFlag Then 'ﾌﾟﾛｸﾞﾗﾑが変更されている(保存実施)
            Select Case MsgBox("LD Cv2!を終了します。" & vbCrLf & "プログラムの変更を保存しますか？" & vbCrLf _
                    & "(挿入/変更途中の回路は変更されません。)", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, My.Application.Info.ProductName)

                Case MsgBoxResult.Yes '"ﾌﾟﾛｸﾞﾗﾑを上書き保存する"
                    ' The save dialog opens on the current file name. If the dialog returns an
                    ' empty string, the old gNowLadFileName is kept, and SubFileSaveAs still runs
                    ' with that name.
                    buf = GetSaveFileName("ﾌﾟﾛｸﾞﾗﾑﾌｧｲﾙ(*.lad)|*.lad|すべてのﾌｧｲﾙ(*.*)|*.*", My.Application.Info.ProductName & " [ ﾌﾟﾛｸﾞﾗﾑﾌｧｲﾙを保存 ]", gNowLadFileName)
                    If buf <> "" Then gNowLadFileName = buf
                    SubFileSaveAs()
                    End

                Case MsgBoxResult.No '"ﾌﾟﾛｸﾞﾗﾑを保存せず終了する"
                    End

            End Select
        Else  'ﾌﾟﾛｸﾞﾗﾑは変更されていない
            MsgBox("LD Cv2!を終了します。", MsgBoxStyle.Exclamation, My.Application.Info.ProductName)
        End If

    End Sub

    ''' <summary>
    ''' Draws a seven-by-seven cell array onto the controls. Column i and row j map to control index
    ''' 7*j + i, so column 3, row 2 is index 17.
    ''' </summary>
    Private Sub DspVirtualLadScr(ByVal VV(,) As uImgLadCell)
        Dim i, j As Short

        For j = 0 To 6
            For i = 0 To 6

                ' The symbol code sets the centre icon and both side pieces. "C" draws an L-type
                ' left piece and an S-type right piece. Any unrecognised code shows the error icon
                ' with S-type sides.
                Select Case VV(i, j).Sym
                    Case "A"
                        imgSym(7 * j + i).Image = frmIcn.ICN_A.Image
                        imgSymL(7 * j + i).Image = frmIcn.ICN_L.Image
                        imgSymR(7 * j + i).Image = frmIcn.ICN_L.Image
                    Case "B"
                        imgSym(7 * j + i).Image = frmIcn.ICN_B.Image
                        imgSymL(7 * j + i).Image = frmIcn.ICN_L.Image
                        imgSymR(7 * j + i).Image = frmIcn.ICN_L.Image
                    Case "C"
                        imgSym(7 * j + i).Image = frmIcn.ICN_C.Image
                        imgSymL(7 * j + i).Image = frmIcn.ICN_L.Image
                        imgSymR(7 * j + i).Image = frmIcn.ICN_S.Image
                    Case "L"
                        imgSym(7 * j + i).Image = frmIcn.ICN_L.Image
                        imgSymL(7 * j + i).Image = frmIcn.ICN_L.Image
                        imgSymR(7 * j + i).Image = frmIcn.ICN_L.Image
                    Case "S"
                        imgSym(7 * j + i).Image = frmIcn.ICN_S.Image
                        imgSymL(7 * j + i).Image = frmIcn.ICN_S.Image
                        imgSymR(7 * j + i).Image = frmIcn.ICN_S.Image
                    Case Else
                        imgSym(7 * j + i).Image = frmIcn.ICN_ERR.Image
                        imgSymL(7 * j + i).Image = frmIcn.ICN_S.Image
                        imgSymR(7 * j + i).Image = frmIcn.ICN_S.Image
                End Select

                ' The left code is a single hexadecimal digit. Each digit selects the icon named
                ' by its four-bit pattern, for example "A" gives ICN_1010 and "F" gives ICN_1111.
                ' Anything else gives the error icon.
                Select Case VV(i, j).Left
                    Case "0" : imgLeft(7 * j + i).Image = frmIcn.ICN_0000.Image
                    Case "1" : imgLeft(7 * j + i).Image = frmIcn.ICN_0001.Image
                    Case "2" : imgLeft(7 * j + i).Image = frmIcn.ICN_0010.Image
                    Case "3" : imgLeft(7 * j + i).Image = frmIcn.ICN_0011.Image
                    Case "4" : imgLeft(7 * j + i).Image = frmIcn.ICN_0100.Image
                    Case "5" : imgLeft(7 * j + i).Image = frmIcn.ICN_0101.Image
                    Case "6" : imgLeft(7 * j + i).Image = frmIcn.ICN_0110.Image
                    Case "7" : imgLeft(7 * j + i).Image = frmIcn.ICN_0111.Image
                    Case "8" : imgLeft(7 * j + i).Image = frmIcn.ICN_1000.Image
                    Case "9" : imgLeft(7 * j + i).Image = frmIcn.ICN_1001.Image
                    Case "A" : imgLeft(7 * j + i).Image = frmIcn.ICN_1010.Image
                    Case "B" : imgLeft(7 * j + i).Image = frmIcn.ICN_1011.Image
                    Case "C" : imgLeft(7 * j + i).Image = frmIcn.ICN_1100.Image
                    Case "D" : imgLeft(7 * j + i).Image = frmIcn.ICN_1101.Image
                    Case "E" : imgLeft(7 * j + i).Image = frmIcn.ICN_1110.Image
                    Case "F" : imgLeft(7 * j + i).Image = frmIcn.ICN_1111.Image
                    Case Else : imgLeft(7 * j + i).Image = frmIcn.ICN_ERR.Image
                End Select

                ' Only "0" and "C" are recognised for the lower link. Both lower pieces always get
                ' the same icon.
                Select Case VV(i, j).Low
                    Case "0"
                        imgLower(7 * j + i).Image = frmIcn.ICN_0000.Image
                        imgLowerL(7 * j + i).Image = frmIcn.ICN_0000.Image
                    Case "C"
                        imgLower(7 * j + i).Image = frmIcn.ICN_1100.Image
                        imgLowerL(7 * j + i).Image = frmIcn.ICN_1100.Image
                    Case Else
                        imgLower(7 * j + i).Image = frmIcn.ICN_ERR.Image
                        imgLowerL(7 * j + i).Image = frmIcn.ICN_ERR.Image
                End Select

                ' Writing the address here is what ShowCmntOnScr later reads back to look up
                ' comments.
                lblIONo(7 * j + i).Text = VV(i, j).Addr
            Next i
        Next j

        For j = 0 To 6
            For i = 0 To 6
                ' After drawing, each displayed cell is assigned into mSimScr, so mSimScr matches
                ' the last grid put on screen.
                mSimScr(i, j) = VV(i, j)
            Next
        Next

    End Sub

    ''' <summary>
    ''' The cursor cell is read from the CsrX and CsrY of element (0, 0), and only that cell's
    ''' centre icon is swapped for its highlighted variant. Nothing restores an earlier cursor cell,
    ''' so a redraw through DspVirtualLadScr is what clears an old highlight. Example: CsrX=3,
    ''' CsrY=2 changes imgSym(17).
    ''' </summary>
    Private Sub DspCsr(ByVal VV(,) As uImgLadCell)

        Select Case VV(VV(0, 0).CsrX, VV(0, 0).CsrY).Sym
            Case "A"
                imgSym(7 * VV(0, 0).CsrY + VV(0, 0).CsrX).Image = frmIcn.ICN_AR.Image
            Case "B"
                imgSym(7 * VV(0, 0).CsrY + VV(0, 0).CsrX).Image = frmIcn.ICN_BR.Image
            Case "C"
                imgSym(7 * VV(0, 0).CsrY + VV(0, 0).CsrX).Image = frmIcn.ICN_CR.Image
            Case "L"
                imgSym(7 * VV(0, 0).CsrY + VV(0, 0).CsrX).Image = frmIcn.ICN_LR.Image
            Case "S"
                imgSym(7 * VV(0, 0).CsrY + VV(0, 0).CsrX).Image = frmIcn.ICN_SR.Image
            Case Else
                imgSym(7 * VV(0, 0).CsrY + VV(0, 0).CsrX).Image = frmIcn.ICN_ERR.Image
        End Select

    End Sub

    Private Sub ShowCmntOnScr()
        Dim cnt As Short

        For cnt = 0 To 48
            ' The comment key comes from the address text shown in lblIONo, not from the program
            ' data. If the labels have not been filled yet, the lookup uses stale text.
            lblCmnt(cnt).Text = GetCmnt(PickOutIONumber(lblIONo(cnt).Text))
        Next cnt

        ' For last-column cells only, a second comment keyed by PickOutSPrm is appended when it is
        ' non-empty. These are the labels widened in CreateLadScr.
        For cnt = 6 To 48 Step 7
            If GetCmnt(PickOutSPrm(lblIONo(cnt).Text)) <> "" Then
                lblCmnt(cnt).Text = lblCmnt(cnt).Text & GetCmnt(PickOutSPrm(lblIONo(cnt).Text))
            End If
        Next cnt

    End Sub

    Private Sub HideCmntOnScr()
        Dim cnt As Short

        For cnt = 0 To 48
            lblCmnt(cnt).Text = ""
        Next cnt
    End Sub

    ''' <summary>
    ''' Refreshes the whole screen from the program. It fills row labels and highlights, copies
    ''' visible rows, converts them, draws them, syncs the scrollbar, shows or clears comments, and
    ''' finally updates the IL viewer.
    ''' </summary>
    Private Sub DspLadPrg()
        Dim count As Short
        Dim cnt As Short

        'Disp のため mLadPrg[] の内容をmRealLadScr[] に転記
        Call InitScr(mRealLadScr)

        ' Every row label is blanked first. Rows past the program end are skipped by the early
        ' exit below and stay blank white.
        For cnt = 0 To 6
            lblLineNo(cnt).BackColor = System.Drawing.Color.White
            lblLineNo(cnt).Text = ""
        Next cnt

        For cnt = 0 To 6
            ' When a selection exists (mSelLadPrg is not -1), every row between the cursor and the
            ' selection end is yellow, whichever of the two is larger. Otherwise only the cursor
            ' row is cyan. Because And does not short-circuit, all comparisons are evaluated
            ' either way.
            If mSelLadPrg <> -1 And (mCsrLadPrg <= cnt + mViewLadPrg) _
                    And (cnt + mViewLadPrg <= mSelLadPrg) Then
                lblLineNo(cnt).BackColor = System.Drawing.Color.Yellow
                ' With Option Strict Off, the numeric row number is converted to text implicitly.
                lblLineNo(cnt).Text = cnt + mViewLadPrg
            ElseIf mSelLadPrg <> -1 And (mSelLadPrg <= cnt + mViewLadPrg) _
                    And (cnt + mViewLadPrg <= mCsrLadPrg) Then
                lblLineNo(cnt).BackColor = System.Drawing.Color.Yellow
                lblLineNo(cnt).Text = cnt + mViewLadPrg
            ElseIf cnt + mViewLadPrg = mCsrLadPrg Then
                lblLineNo(cnt).BackColor = System.Drawing.Color.Cyan
                lblLineNo(cnt).Text = cnt + mViewLadPrg
            Else
                lblLineNo(cnt).BackColor = System.Drawing.Color.White
                lblLineNo(cnt).Text = cnt + mViewLadPrg
            End If
            ' Reaching mLastLadPrg stops the loop after labelling that row but before copying it.
            ' Example: with mViewLadPrg=10 and mLastLadPrg=12, rows 10 and 11 are copied, label 2
            ' shows 12, and labels 3 to 6 stay blank.
            If cnt + mViewLadPrg = mLastLadPrg Then
                Exit For
            End If
            'ラダープログラム行数mViewLadPrgから、最後行数mLastLadPrg　または　mViewLadPrg+6までを　0-6 の範囲にReal画面へ
            For count = 0 To 6
                ' Program row cnt + mViewLadPrg lands in screen row cnt. Only Sym, Up, Down, Left,
                ' Right and Addr are copied; other fields keep what InitScr left.
                mRealLadScr(count, cnt).Sym = mLadPrg(count, cnt + mViewLadPrg).Sym
                mRealLadScr(count, cnt).Up = mLadPrg(count, cnt + mViewLadPrg).Up
                mRealLadScr(count, cnt).Down = mLadPrg(count, cnt + mViewLadPrg).Down
                mRealLadScr(count, cnt).Left = mLadPrg(count, cnt + mViewLadPrg).Left
                mRealLadScr(count, cnt).Right = mLadPrg(count, cnt + mViewLadPrg).Right
                mRealLadScr(count, cnt).Addr = mLadPrg(count, cnt + mViewLadPrg).Addr
            Next count
        Next cnt
        'mRealLadScr[] からmImgLadScr[]へ。
        Call CnvRealLadScrToVirtual(mRealLadScr, mImgLadScr)

        ' The converted cells are drawn. This also refreshes lblIONo, which the comment step below
        ' depends on.
        Call DspVirtualLadScr(mImgLadScr)

        'スクロールバー
        VsbLadScr.Maximum = mLastLadPrg + 9
        ' Maximum is set before Value so that the new top row falls inside the range. A WinForms
        ' scrollbar rejects a Value above its Maximum.
        VsbLadScr.Value = mViewLadPrg

        'コメントの表示設定
        If mnuDispCmntOn.Checked Then
            Call ShowCmntOnScr()
        Else
            Call HideCmntOnScr()
        End If

        For cnt = 0 To 7
            lblKeikachi(cnt).Text = ""
        Next cnt
        ' All eight value labels were cleared above; only the last one also has its back colour
        ' reset to the system window colour.
        lblKeikachi(7).BackColor = System.Drawing.SystemColors.Window

        Call ShowILOnILViewer()
    End Sub

End Class
