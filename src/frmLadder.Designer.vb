Partial Class frmLadder
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLadder))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileSaveAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileTxtOut = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditReadMode = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEditInsMode = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditCngMode = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEditDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditClearAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEditCut = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEditCmnt = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditPrgCmnt = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEditExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSym = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSymA = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSymOrA = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSymB = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSymOrB = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSymLine = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSymShortLine = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSymLeftDown = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSymRightUp = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSymCoil = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSymIONo = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSymCntClear = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSymSet = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSymRes = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSymMCS = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSymMCR = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSymEnd = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem12 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSymClearCell = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSymClearLeftDown = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSymClearScr = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDisp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDispPrev = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDispNext = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDispTop = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDispLast = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem15 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDispLineNo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDispCursor = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem16 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDispIONo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDispCoil = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem17 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDispCmnt = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDispCmntOn = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDispCmntOff = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem18 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDispIL = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCnv = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCnvChk = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCnvCdt = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCnvRun = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem20 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCnvResult = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSim = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSimRun = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSimEnd = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem21 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSimMon = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem22 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSimSetRes = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSimTK = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSimCK = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSimWD = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTest = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTestStatus = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTestVer = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHide = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHideCellCut = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHideCellCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHideCellPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.VsbLadScr = New System.Windows.Forms.VScrollBar()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.SaveFileDialog2 = New System.Windows.Forms.SaveFileDialog()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuEdit, Me.mnuSym, Me.mnuDisp, Me.mnuCnv, Me.mnuSim, Me.mnuHelp, Me.mnuTest, Me.mnuHide})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(884, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileNew, Me.mnuFileOpen, Me.mnuFileSave, Me.mnuFileSaveAs, Me.ToolStripSeparator2, Me.mnuFileTxtOut, Me.ToolStripMenuItem6, Me.mnuFileExit})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.ShortcutKeyDisplayString = ""
        Me.mnuFile.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.mnuFile.ShowShortcutKeys = False
        Me.mnuFile.Size = New System.Drawing.Size(57, 20)
        Me.mnuFile.Text = "ﾌｧｲﾙ(&F)"
        '
        'mnuFileNew
        '
        Me.mnuFileNew.Name = "mnuFileNew"
        Me.mnuFileNew.Size = New System.Drawing.Size(167, 22)
        Me.mnuFileNew.Text = "新規作成"
        '
        'mnuFileOpen
        '
        Me.mnuFileOpen.Name = "mnuFileOpen"
        Me.mnuFileOpen.Size = New System.Drawing.Size(167, 22)
        Me.mnuFileOpen.Text = "開く"
        '
        'mnuFileSave
        '
        Me.mnuFileSave.Name = "mnuFileSave"
        Me.mnuFileSave.Size = New System.Drawing.Size(167, 22)
        Me.mnuFileSave.Text = "上書き保存"
        '
        'mnuFileSaveAs
        '
        Me.mnuFileSaveAs.Name = "mnuFileSaveAs"
        Me.mnuFileSaveAs.Size = New System.Drawing.Size(167, 22)
        Me.mnuFileSaveAs.Text = "名前を付けて保存"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(164, 6)
        '
        'mnuFileTxtOut
        '
        Me.mnuFileTxtOut.Name = "mnuFileTxtOut"
        Me.mnuFileTxtOut.Size = New System.Drawing.Size(167, 22)
        Me.mnuFileTxtOut.Text = "ﾗﾀﾞｰ図をﾃｷｽﾄ出力"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(164, 6)
        '
        'mnuFileExit
        '
        Me.mnuFileExit.Name = "mnuFileExit"
        Me.mnuFileExit.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Q), System.Windows.Forms.Keys)
        Me.mnuFileExit.Size = New System.Drawing.Size(167, 22)
        Me.mnuFileExit.Text = "終了"
        '
        'mnuEdit
        '
        Me.mnuEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEditReadMode, Me.ToolStripSeparator1, Me.mnuEditInsMode, Me.mnuEditCngMode, Me.ToolStripMenuItem2, Me.mnuEditDelete, Me.mnuEditClearAll, Me.ToolStripMenuItem3, Me.mnuEditCut, Me.mnuEditCopy, Me.mnuEditPaste, Me.ToolStripMenuItem4, Me.mnuEditCmnt, Me.mnuEditPrgCmnt, Me.ToolStripMenuItem1, Me.mnuEditExit})
        Me.mnuEdit.Name = "mnuEdit"
        Me.mnuEdit.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
        Me.mnuEdit.Size = New System.Drawing.Size(57, 20)
        Me.mnuEdit.Text = "編集(&E)"
        '
        'mnuEditReadMode
        '
        Me.mnuEditReadMode.Name = "mnuEditReadMode"
        Me.mnuEditReadMode.ShortcutKeys = System.Windows.Forms.Keys.F7
        Me.mnuEditReadMode.Size = New System.Drawing.Size(215, 22)
        Me.mnuEditReadMode.Text = "読出ﾓｰﾄﾞ"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(212, 6)
        '
        'mnuEditInsMode
        '
        Me.mnuEditInsMode.Name = "mnuEditInsMode"
        Me.mnuEditInsMode.Size = New System.Drawing.Size(215, 22)
        Me.mnuEditInsMode.Text = "挿入ﾓｰﾄﾞ"
        '
        'mnuEditCngMode
        '
        Me.mnuEditCngMode.Name = "mnuEditCngMode"
        Me.mnuEditCngMode.Size = New System.Drawing.Size(215, 22)
        Me.mnuEditCngMode.Text = "変更ﾓｰﾄﾞ"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(212, 6)
        '
        'mnuEditDelete
        '
        Me.mnuEditDelete.Name = "mnuEditDelete"
        Me.mnuEditDelete.Size = New System.Drawing.Size(215, 22)
        Me.mnuEditDelete.Text = "１回路削除"
        '
        'mnuEditClearAll
        '
        Me.mnuEditClearAll.Name = "mnuEditClearAll"
        Me.mnuEditClearAll.Size = New System.Drawing.Size(215, 22)
        Me.mnuEditClearAll.Text = "全回路ｸﾘｱ"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(212, 6)
        '
        'mnuEditCut
        '
        Me.mnuEditCut.Name = "mnuEditCut"
        Me.mnuEditCut.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.mnuEditCut.Size = New System.Drawing.Size(215, 22)
        Me.mnuEditCut.Text = "選択範囲ｶｯﾄ"
        '
        'mnuEditCopy
        '
        Me.mnuEditCopy.Name = "mnuEditCopy"
        Me.mnuEditCopy.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.mnuEditCopy.Size = New System.Drawing.Size(215, 22)
        Me.mnuEditCopy.Text = "選択範囲ｺﾋﾟｰ"
        '
        'mnuEditPaste
        '
        Me.mnuEditPaste.Name = "mnuEditPaste"
        Me.mnuEditPaste.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.mnuEditPaste.Size = New System.Drawing.Size(215, 22)
        Me.mnuEditPaste.Text = "この直前にﾍﾟｰｽﾄ"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(212, 6)
        '
        'mnuEditCmnt
        '
        Me.mnuEditCmnt.Name = "mnuEditCmnt"
        Me.mnuEditCmnt.Size = New System.Drawing.Size(215, 22)
        Me.mnuEditCmnt.Text = "I/Oｺﾒﾝﾄｳｨﾝﾄﾞｳを開く"
        '
        'mnuEditPrgCmnt
        '
        Me.mnuEditPrgCmnt.Name = "mnuEditPrgCmnt"
        Me.mnuEditPrgCmnt.Size = New System.Drawing.Size(215, 22)
        Me.mnuEditPrgCmnt.Text = "ﾌﾟﾛｸﾞﾗﾑｺﾒﾝﾄｳｨﾝﾄﾞｳを開く"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(212, 6)
        '
        'mnuEditExit
        '
        Me.mnuEditExit.Name = "mnuEditExit"
        Me.mnuEditExit.ShortcutKeys = System.Windows.Forms.Keys.F8
        Me.mnuEditExit.Size = New System.Drawing.Size(215, 22)
        Me.mnuEditExit.Text = "書込後、読出ﾓｰﾄﾞに戻る"
        '
        'mnuSym
        '
        Me.mnuSym.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSymA, Me.mnuSymOrA, Me.mnuSymB, Me.mnuSymOrB, Me.ToolStripMenuItem8, Me.mnuSymLine, Me.mnuSymShortLine, Me.mnuSymLeftDown, Me.mnuSymRightUp, Me.ToolStripMenuItem9, Me.mnuSymCoil, Me.ToolStripMenuItem10, Me.mnuSymIONo, Me.ToolStripMenuItem11, Me.mnuSymCntClear, Me.mnuSymSet, Me.mnuSymRes, Me.mnuSymMCS, Me.mnuSymMCR, Me.mnuSymEnd, Me.ToolStripMenuItem12, Me.mnuSymClearCell, Me.mnuSymClearLeftDown, Me.mnuSymClearScr})
        Me.mnuSym.Name = "mnuSym"
        Me.mnuSym.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.mnuSym.Size = New System.Drawing.Size(87, 20)
        Me.mnuSym.Text = "編集ｼﾝﾎﾞﾙ(&S)"
        '
        'mnuSymA
        '
        Me.mnuSymA.Name = "mnuSymA"
        Me.mnuSymA.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.mnuSymA.Size = New System.Drawing.Size(196, 22)
        Me.mnuSymA.Text = "Ａ接点"
        '
        'mnuSymOrA
        '
        Me.mnuSymOrA.Name = "mnuSymOrA"
        Me.mnuSymOrA.ShortcutKeys = CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.F1), System.Windows.Forms.Keys)
        Me.mnuSymOrA.Size = New System.Drawing.Size(196, 22)
        Me.mnuSymOrA.Text = "ＯＲ Ａ接点"
        '
        'mnuSymB
        '
        Me.mnuSymB.Name = "mnuSymB"
        Me.mnuSymB.ShortcutKeys = System.Windows.Forms.Keys.F2
        Me.mnuSymB.Size = New System.Drawing.Size(196, 22)
        Me.mnuSymB.Text = "Ｂ接点"
        '
        'mnuSymOrB
        '
        Me.mnuSymOrB.Name = "mnuSymOrB"
        Me.mnuSymOrB.ShortcutKeys = CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.F2), System.Windows.Forms.Keys)
        Me.mnuSymOrB.Size = New System.Drawing.Size(196, 22)
        Me.mnuSymOrB.Text = "ＯＲ Ｂ接点"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(193, 6)
        '
        'mnuSymLine
        '
        Me.mnuSymLine.Name = "mnuSymLine"
        Me.mnuSymLine.ShortcutKeys = System.Windows.Forms.Keys.F3
        Me.mnuSymLine.Size = New System.Drawing.Size(196, 22)
        Me.mnuSymLine.Text = "横線"
        '
        'mnuSymShortLine
        '
        Me.mnuSymShortLine.Name = "mnuSymShortLine"
        Me.mnuSymShortLine.ShortcutKeys = CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.F3), System.Windows.Forms.Keys)
        Me.mnuSymShortLine.Size = New System.Drawing.Size(196, 22)
        Me.mnuSymShortLine.Text = "短横線"
        '
        'mnuSymLeftDown
        '
        Me.mnuSymLeftDown.Name = "mnuSymLeftDown"
        Me.mnuSymLeftDown.ShortcutKeys = System.Windows.Forms.Keys.F4
        Me.mnuSymLeftDown.Size = New System.Drawing.Size(196, 22)
        Me.mnuSymLeftDown.Text = "左下縦線"
        '
        'mnuSymRightUp
        '
        Me.mnuSymRightUp.Name = "mnuSymRightUp"
        Me.mnuSymRightUp.ShortcutKeys = CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.F4), System.Windows.Forms.Keys)
        Me.mnuSymRightUp.Size = New System.Drawing.Size(196, 22)
        Me.mnuSymRightUp.Text = "右上縦線"
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(193, 6)
        '
        'mnuSymCoil
        '
        Me.mnuSymCoil.Name = "mnuSymCoil"
        Me.mnuSymCoil.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.mnuSymCoil.Size = New System.Drawing.Size(196, 22)
        Me.mnuSymCoil.Text = "ｺｲﾙ・ﾀｲﾏ・ｶｳﾝﾀ"
        '
        'ToolStripMenuItem10
        '
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        Me.ToolStripMenuItem10.Size = New System.Drawing.Size(193, 6)
        '
        'mnuSymIONo
        '
        Me.mnuSymIONo.Name = "mnuSymIONo"
        Me.mnuSymIONo.ShortcutKeys = System.Windows.Forms.Keys.F6
        Me.mnuSymIONo.Size = New System.Drawing.Size(196, 22)
        Me.mnuSymIONo.Text = "I/O番号"
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Size = New System.Drawing.Size(193, 6)
        '
        'mnuSymCntClear
        '
        Me.mnuSymCntClear.Name = "mnuSymCntClear"
        Me.mnuSymCntClear.Size = New System.Drawing.Size(196, 22)
        Me.mnuSymCntClear.Text = "[CLR] ｶｳﾝﾀｸﾘｱ"
        '
        'mnuSymSet
        '
        Me.mnuSymSet.Name = "mnuSymSet"
        Me.mnuSymSet.Size = New System.Drawing.Size(196, 22)
        Me.mnuSymSet.Text = "[SET] ｾｯﾄ"
        '
        'mnuSymRes
        '
        Me.mnuSymRes.Name = "mnuSymRes"
        Me.mnuSymRes.Size = New System.Drawing.Size(196, 22)
        Me.mnuSymRes.Text = "[RES] ﾘｾｯﾄ"
        '
        'mnuSymMCS
        '
        Me.mnuSymMCS.Name = "mnuSymMCS"
        Me.mnuSymMCS.Size = New System.Drawing.Size(196, 22)
        Me.mnuSymMCS.Text = "[MCS]ﾏｽﾀｺﾝﾄﾛｰﾙｾｯﾄ"
        '
        'mnuSymMCR
        '
        Me.mnuSymMCR.Name = "mnuSymMCR"
        Me.mnuSymMCR.Size = New System.Drawing.Size(196, 22)
        Me.mnuSymMCR.Text = "[MCR]ﾏｽﾀｺﾝﾄﾛｰﾙﾘｾｯﾄ"
        '
        'mnuSymEnd
        '
        Me.mnuSymEnd.Name = "mnuSymEnd"
        Me.mnuSymEnd.Size = New System.Drawing.Size(196, 22)
        Me.mnuSymEnd.Text = "[END]ｴﾝﾄﾞ"
        '
        'ToolStripMenuItem12
        '
        Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
        Me.ToolStripMenuItem12.Size = New System.Drawing.Size(193, 6)
        '
        'mnuSymClearCell
        '
        Me.mnuSymClearCell.Name = "mnuSymClearCell"
        Me.mnuSymClearCell.ShortcutKeys = System.Windows.Forms.Keys.Delete
        Me.mnuSymClearCell.Size = New System.Drawing.Size(196, 22)
        Me.mnuSymClearCell.Text = "ｾﾙｸﾘｱ"
        '
        'mnuSymClearLeftDown
        '
        Me.mnuSymClearLeftDown.Name = "mnuSymClearLeftDown"
        Me.mnuSymClearLeftDown.ShortcutKeys = CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.Delete), System.Windows.Forms.Keys)
        Me.mnuSymClearLeftDown.Size = New System.Drawing.Size(196, 22)
        Me.mnuSymClearLeftDown.Text = "左下縦線ｸﾘｱ"
        '
        'mnuSymClearScr
        '
        Me.mnuSymClearScr.Name = "mnuSymClearScr"
        Me.mnuSymClearScr.Size = New System.Drawing.Size(196, 22)
        Me.mnuSymClearScr.Text = "画面ｸﾘｱ"
        '
        'mnuDisp
        '
        Me.mnuDisp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDispPrev, Me.mnuDispNext, Me.mnuDispTop, Me.mnuDispLast, Me.ToolStripMenuItem15, Me.mnuDispLineNo, Me.mnuDispCursor, Me.ToolStripMenuItem16, Me.mnuDispIONo, Me.mnuDispCoil, Me.ToolStripMenuItem17, Me.mnuDispCmnt, Me.ToolStripMenuItem18, Me.mnuDispIL})
        Me.mnuDisp.Name = "mnuDisp"
        Me.mnuDisp.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.mnuDisp.Size = New System.Drawing.Size(58, 20)
        Me.mnuDisp.Text = "表示(&V)"
        '
        'mnuDispPrev
        '
        Me.mnuDispPrev.Name = "mnuDispPrev"
        Me.mnuDispPrev.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.mnuDispPrev.Size = New System.Drawing.Size(198, 22)
        Me.mnuDispPrev.Text = "前回路"
        '
        'mnuDispNext
        '
        Me.mnuDispNext.Name = "mnuDispNext"
        Me.mnuDispNext.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.mnuDispNext.Size = New System.Drawing.Size(198, 22)
        Me.mnuDispNext.Text = "次回路"
        '
        'mnuDispTop
        '
        Me.mnuDispTop.Name = "mnuDispTop"
        Me.mnuDispTop.Size = New System.Drawing.Size(198, 22)
        Me.mnuDispTop.Text = "先頭回路"
        '
        'mnuDispLast
        '
        Me.mnuDispLast.Name = "mnuDispLast"
        Me.mnuDispLast.Size = New System.Drawing.Size(198, 22)
        Me.mnuDispLast.Text = "最終回路の次"
        '
        'ToolStripMenuItem15
        '
        Me.ToolStripMenuItem15.Name = "ToolStripMenuItem15"
        Me.ToolStripMenuItem15.Size = New System.Drawing.Size(195, 6)
        '
        'mnuDispLineNo
        '
        Me.mnuDispLineNo.Name = "mnuDispLineNo"
        Me.mnuDispLineNo.Size = New System.Drawing.Size(198, 22)
        Me.mnuDispLineNo.Text = "指定行に移動"
        '
        'mnuDispCursor
        '
        Me.mnuDispCursor.Name = "mnuDispCursor"
        Me.mnuDispCursor.Size = New System.Drawing.Size(198, 22)
        Me.mnuDispCursor.Text = "ｶｰｿﾙ位置に移動"
        '
        'ToolStripMenuItem16
        '
        Me.ToolStripMenuItem16.Name = "ToolStripMenuItem16"
        Me.ToolStripMenuItem16.Size = New System.Drawing.Size(195, 6)
        '
        'mnuDispIONo
        '
        Me.mnuDispIONo.Name = "mnuDispIONo"
        Me.mnuDispIONo.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.I), System.Windows.Forms.Keys)
        Me.mnuDispIONo.Size = New System.Drawing.Size(198, 22)
        Me.mnuDispIONo.Text = "I/O検索"
        '
        'mnuDispCoil
        '
        Me.mnuDispCoil.Name = "mnuDispCoil"
        Me.mnuDispCoil.Size = New System.Drawing.Size(198, 22)
        Me.mnuDispCoil.Text = "ｺｲﾙ検索"
        '
        'ToolStripMenuItem17
        '
        Me.ToolStripMenuItem17.Name = "ToolStripMenuItem17"
        Me.ToolStripMenuItem17.Size = New System.Drawing.Size(195, 6)
        '
        'mnuDispCmnt
        '
        Me.mnuDispCmnt.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDispCmntOn, Me.mnuDispCmntOff})
        Me.mnuDispCmnt.Name = "mnuDispCmnt"
        Me.mnuDispCmnt.Size = New System.Drawing.Size(198, 22)
        Me.mnuDispCmnt.Text = "I/Oｺﾒﾝﾄ表示切替"
        '
        'mnuDispCmntOn
        '
        Me.mnuDispCmntOn.Name = "mnuDispCmntOn"
        Me.mnuDispCmntOn.Size = New System.Drawing.Size(110, 22)
        Me.mnuDispCmntOn.Text = "表示"
        '
        'mnuDispCmntOff
        '
        Me.mnuDispCmntOff.Name = "mnuDispCmntOff"
        Me.mnuDispCmntOff.Size = New System.Drawing.Size(110, 22)
        Me.mnuDispCmntOff.Text = "非表示"
        '
        'ToolStripMenuItem18
        '
        Me.ToolStripMenuItem18.Name = "ToolStripMenuItem18"
        Me.ToolStripMenuItem18.Size = New System.Drawing.Size(195, 6)
        '
        'mnuDispIL
        '
        Me.mnuDispIL.Name = "mnuDispIL"
        Me.mnuDispIL.Size = New System.Drawing.Size(198, 22)
        Me.mnuDispIL.Text = "命令語表示ｳｨﾝﾄﾞｳを開く"
        '
        'mnuCnv
        '
        Me.mnuCnv.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCnvChk, Me.ToolStripSeparator3, Me.mnuCnvCdt, Me.mnuCnvRun, Me.ToolStripMenuItem20, Me.mnuCnvResult})
        Me.mnuCnv.Name = "mnuCnv"
        Me.mnuCnv.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.mnuCnv.Size = New System.Drawing.Size(58, 20)
        Me.mnuCnv.Text = "変換(&C)"
        '
        'mnuCnvChk
        '
        Me.mnuCnvChk.Name = "mnuCnvChk"
        Me.mnuCnvChk.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.mnuCnvChk.Size = New System.Drawing.Size(186, 22)
        Me.mnuCnvChk.Text = "ﾗﾀﾞｰ図ﾁｪｯｸ"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(183, 6)
        '
        'mnuCnvCdt
        '
        Me.mnuCnvCdt.Name = "mnuCnvCdt"
        Me.mnuCnvCdt.Size = New System.Drawing.Size(186, 22)
        Me.mnuCnvCdt.Text = "変換条件ｳｨﾝﾄﾞｳを開く"
        '
        'mnuCnvRun
        '
        Me.mnuCnvRun.Name = "mnuCnvRun"
        Me.mnuCnvRun.Size = New System.Drawing.Size(186, 22)
        Me.mnuCnvRun.Text = "変換実行"
        '
        'ToolStripMenuItem20
        '
        Me.ToolStripMenuItem20.Name = "ToolStripMenuItem20"
        Me.ToolStripMenuItem20.Size = New System.Drawing.Size(183, 6)
        '
        'mnuCnvResult
        '
        Me.mnuCnvResult.Name = "mnuCnvResult"
        Me.mnuCnvResult.Size = New System.Drawing.Size(186, 22)
        Me.mnuCnvResult.Text = "変換結果をﾒﾓ帳で開く"
        '
        'mnuSim
        '
        Me.mnuSim.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSimRun, Me.mnuSimEnd, Me.ToolStripMenuItem21, Me.mnuSimMon, Me.ToolStripMenuItem22, Me.mnuSimSetRes, Me.mnuSimTK, Me.mnuSimCK, Me.mnuSimWD})
        Me.mnuSim.Name = "mnuSim"
        Me.mnuSim.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.M), System.Windows.Forms.Keys)
        Me.mnuSim.Size = New System.Drawing.Size(86, 20)
        Me.mnuSim.Text = "ｼﾐｭﾚｰｼｮﾝ(&M)"
        '
        'mnuSimRun
        '
        Me.mnuSimRun.Name = "mnuSimRun"
        Me.mnuSimRun.Size = New System.Drawing.Size(180, 22)
        Me.mnuSimRun.Text = "ｼﾐｭﾚｰｼｮﾝ開始"
        '
        'mnuSimEnd
        '
        Me.mnuSimEnd.Name = "mnuSimEnd"
        Me.mnuSimEnd.Size = New System.Drawing.Size(180, 22)
        Me.mnuSimEnd.Text = "ｼﾐｭﾚｰｼｮﾝ終了"
        '
        'ToolStripMenuItem21
        '
        Me.ToolStripMenuItem21.Name = "ToolStripMenuItem21"
        Me.ToolStripMenuItem21.Size = New System.Drawing.Size(177, 6)
        '
        'mnuSimMon
        '
        Me.mnuSimMon.Name = "mnuSimMon"
        Me.mnuSimMon.Size = New System.Drawing.Size(180, 22)
        Me.mnuSimMon.Text = "ﾓﾆﾀ"
        '
        'ToolStripMenuItem22
        '
        Me.ToolStripMenuItem22.Name = "ToolStripMenuItem22"
        Me.ToolStripMenuItem22.Size = New System.Drawing.Size(177, 6)
        '
        'mnuSimSetRes
        '
        Me.mnuSimSetRes.Name = "mnuSimSetRes"
        Me.mnuSimSetRes.Size = New System.Drawing.Size(180, 22)
        Me.mnuSimSetRes.Text = "Mｾｯﾄ・ﾘｾｯﾄ"
        '
        'mnuSimTK
        '
        Me.mnuSimTK.Name = "mnuSimTK"
        Me.mnuSimTK.Size = New System.Drawing.Size(180, 22)
        Me.mnuSimTK.Text = "ﾀｲﾏ経過値変更"
        '
        'mnuSimCK
        '
        Me.mnuSimCK.Name = "mnuSimCK"
        Me.mnuSimCK.Size = New System.Drawing.Size(180, 22)
        Me.mnuSimCK.Text = "ｶｳﾝﾀ経過値変更"
        '
        'mnuSimWD
        '
        Me.mnuSimWD.Name = "mnuSimWD"
        Me.mnuSimWD.Size = New System.Drawing.Size(180, 22)
        Me.mnuSimWD.Text = "Wﾃﾞｰﾀ変更"
        '
        'mnuHelp
        '
        Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHelpAbout})
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Size = New System.Drawing.Size(60, 20)
        Me.mnuHelp.Text = "ﾍﾙﾌﾟ(&H)"
        '
        'mnuHelpAbout
        '
        Me.mnuHelpAbout.Name = "mnuHelpAbout"
        Me.mnuHelpAbout.Size = New System.Drawing.Size(140, 22)
        Me.mnuHelpAbout.Text = "ﾊﾞｰｼﾞｮﾝ情報"
        '
        'mnuTest
        '
        Me.mnuTest.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTestStatus, Me.mnuTestVer})
        Me.mnuTest.Name = "mnuTest"
        Me.mnuTest.ShowShortcutKeys = False
        Me.mnuTest.Size = New System.Drawing.Size(12, 20)
        '
        'mnuTestStatus
        '
        Me.mnuTestStatus.Name = "mnuTestStatus"
        Me.mnuTestStatus.Size = New System.Drawing.Size(164, 22)
        Me.mnuTestStatus.Text = "ｼｽﾃﾑ内部状態"
        '
        'mnuTestVer
        '
        Me.mnuTestVer.Name = "mnuTestVer"
        Me.mnuTestVer.Size = New System.Drawing.Size(164, 22)
        Me.mnuTestVer.Text = "詳細ﾊﾞｰｼﾞｮﾝ情報"
        '
        'mnuHide
        '
        Me.mnuHide.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHideCellCut, Me.mnuHideCellCopy, Me.mnuHideCellPaste})
        Me.mnuHide.Enabled = False
        Me.mnuHide.Name = "mnuHide"
        Me.mnuHide.Size = New System.Drawing.Size(12, 20)
        '
        'mnuHideCellCut
        '
        Me.mnuHideCellCut.Name = "mnuHideCellCut"
        Me.mnuHideCellCut.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.mnuHideCellCut.Size = New System.Drawing.Size(156, 22)
        Me.mnuHideCellCut.Text = "ｾﾙｶｯﾄ"
        '
        'mnuHideCellCopy
        '
        Me.mnuHideCellCopy.Name = "mnuHideCellCopy"
        Me.mnuHideCellCopy.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.mnuHideCellCopy.Size = New System.Drawing.Size(156, 22)
        Me.mnuHideCellCopy.Text = "ｾﾙｺﾋﾟｰ"
        '
        'mnuHideCellPaste
        '
        Me.mnuHideCellPaste.Name = "mnuHideCellPaste"
        Me.mnuHideCellPaste.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.mnuHideCellPaste.Size = New System.Drawing.Size(156, 22)
        Me.mnuHideCellPaste.Text = "ｾﾙﾍﾟｰｽﾄ"
        '
        'VsbLadScr
        '
        Me.VsbLadScr.Location = New System.Drawing.Point(536, 136)
        Me.VsbLadScr.Name = "VsbLadScr"
        Me.VsbLadScr.Size = New System.Drawing.Size(17, 80)
        Me.VsbLadScr.TabIndex = 10
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        '
        'SaveFileDialog2
        '
        Me.SaveFileDialog2.OverwritePrompt = False
        '
        'frmLadder
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(884, 561)
        Me.Controls.Add(Me.VsbLadScr)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "frmLadder"
        Me.Text = "frmLadder"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileSaveAs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditReadMode As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditInsMode As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditCngMode As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditClearAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditCut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditCmnt As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditPrgCmnt As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuEditExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDisp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCnv As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSim As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuSym As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSymA As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSymOrA As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSymB As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSymOrB As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuSymLine As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSymShortLine As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSymLeftDown As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSymRightUp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuSymCoil As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuSymIONo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuSymCntClear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSymSet As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSymRes As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSymMCS As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSymMCR As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuSymEnd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSymClearCell As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSymClearLeftDown As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSymClearScr As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDispPrev As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDispNext As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDispTop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDispLast As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDispLineNo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDispCursor As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem16 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDispIONo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDispCoil As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem17 As ToolStripSeparator
    Friend WithEvents mnuDispCmnt As ToolStripMenuItem
    Friend WithEvents mnuDispCmntOn As ToolStripMenuItem
    Friend WithEvents mnuDispCmntOff As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem18 As ToolStripSeparator
    Friend WithEvents mnuDispIL As ToolStripMenuItem
    Friend WithEvents mnuCnvChk As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCnvRun As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem20 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuCnvResult As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSimRun As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSimEnd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem21 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuSimMon As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem22 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuSimSetRes As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSimTK As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSimCK As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelpAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents VsbLadScr As System.Windows.Forms.VScrollBar
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents mnuCnvCdt As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents mnuTest As ToolStripMenuItem
    Friend WithEvents mnuTestStatus As ToolStripMenuItem
    Friend WithEvents Timer1 As Timer
    Friend WithEvents mnuTestVer As ToolStripMenuItem
    Friend WithEvents mnuFileTxtOut As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents SaveFileDialog2 As SaveFileDialog
    Friend WithEvents mnuHide As ToolStripMenuItem
    Friend WithEvents mnuHideCellCopy As ToolStripMenuItem
    Friend WithEvents mnuHideCellPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHideCellCut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSimWD As System.Windows.Forms.ToolStripMenuItem
End Class
