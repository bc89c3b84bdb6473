''' <summary>
''' Drives the ladder editor through menu clicks and key presses. It covers insert and change modes,
''' OR contacts and branch links, row selection with Shift and the arrow keys, and delete, copy, cut
''' and paste through the clip file. It also covers saving a new program, the ladder check, and
''' search. Results are read from the IL viewer, the row-number colours and the I/O labels. The
''' private helpers hold the key sequences the tests share, and each depends on where the previous
''' step left the cursor.
''' </summary>
Public Class EditTests
    ''' <summary>Insert mode, row 0: A M001, lines, coil M010; the cursor then at row 1, column 0.</summary>
    Private Shared Sub InsertRung()
        NewProgram()
        Click(F.mnuEditInsMode)
        Click(F.mnuSymA, "M1")
        Click(F.mnuSymLine)
        Click(F.mnuSymCoil, "M10")
        Press(Keys.Down)
        Press(Keys.Right)
    End Sub

    ''' <summary>書込後、読出ﾓｰﾄﾞに戻る, then the cursor back onto the written circuit.</summary>
    Private Shared Function WrittenIL() As String
        ' The empty reply answers the dialog that leaving insert mode raises.
        Click(F.mnuEditExit, "")
        Press(Keys.Up)
        Return ViewerIL()
    End Function

    <Fact>
    Public Sub OrContacts()
        InsertRung()
        ' An OR contact at row 1, column 0 becomes a parallel branch around M001.
        Click(F.mnuSymOrA, "M10")
        Assert.Equal("LD M001, OR M010, OUT M010", WrittenIL())
        InsertRung()
        Click(F.mnuSymOrB, "M10")
        Assert.Equal("LD M001, ORNOT M010, OUT M010", WrittenIL())
    End Sub

    <Fact>
    Public Sub RightUpLinkClosesBranch()
        InsertRung()
        Click(F.mnuSymA, "M3")
        Click(F.mnuSymA, "M4")
        ' Left puts the cursor back on M004, so the up link on its right joins the two-contact row
        ' to row 0 before the coil; LD…AND then ORSTACK.
        Press(Keys.Left)
        Click(F.mnuSymRightUp)
        Assert.Equal("LD M001, LD M003, AND M004, ORSTACK, OUT M010", WrittenIL())
    End Sub

    <Fact>
    Public Sub ShiftDownExtendsSelection()
        InsertRung()
        Click(F.mnuSymOrA, "M10")
        WrittenIL()
        Press(Keys.Up)
        Press(Keys.Shift Or Keys.Down)
        Press(Keys.Shift Or Keys.Down)
        For row = 0 To 2
            ' Selected rows show yellow numbers, and two Shift+Down steps cover rows 0 to 2.
            Assert.Equal(Drawing.Color.Yellow, LineNoColor(row))
        Next
    End Sub

    <Fact>
    Public Sub SavingNewProgramAsksForName()
        NewProgram()
        Dim file = IO.Path.Combine(Environment.CurrentDirectory, "未定義.lad")
        ' The file is removed first, so its absence afterwards shows the cancelled save wrote
        ' nothing.
        IO.File.Delete(file)
        Click(F.mnuFileSave, "!Cancel")
        Assert.Equal("LD Cv2! [ ﾌﾟﾛｸﾞﾗﾑﾌｧｲﾙを保存 ] ", Seen.Single())
        Assert.False(IO.File.Exists(file))
    End Sub

    <Fact>
    Public Sub LadderCheckPointsAtSecondCoil()
        NewProgram()
        AddRung("M1", "M10")
        AddRung("M2", "M10")
        AddEnd()
        Seen.Clear()
        Click(F.mnuCnvChk, "")
        Assert.Contains("エラー  208", Seen.Single())
        ' Row label 0 showing program row 1 in cyan means the view scrolled so that the second
        ' coil's row is on top with the cursor on it.
        Assert.Equal(Drawing.Color.Cyan, LineNoColor(0))
        Assert.Equal("1", F.Controls("lblLineNo0").Text)
    End Sub

    <Fact>
    Public Sub ChangeModeWritesTidiedHeight()
        NewProgram()
        AddRung("M1", "M10")
        Press(Keys.Up)
        Click(F.mnuEditCngMode)
        For i = 1 To 3
            Press(Keys.Right)
        Next
        ' A link down to an empty row goes in the conversion, and so does the row.
        Click(F.mnuSymLeftDown)
        Click(F.mnuEditExit, "")
        ' Screen row 2 stays unnumbered, so the empty row reached by the link was not written into
        ' the program.
        Assert.Equal("", F.Controls("lblLineNo2").Text)
        Press(Keys.Down)
        AddEnd()
        Seen.Clear()
        Click(F.mnuCnvChk, "")
        Assert.Contains("エラーはありません。", Seen.Single())
    End Sub

    ''' <summary>The clip file beside the program.</summary>
    Private Shared ReadOnly Clip As String = IO.Path.Combine(IO.Path.GetDirectoryName(GetType(frmLadder).Assembly.Location), "temp.clp")

    ''' <summary>Shift+↓, Shift+↑: the cursor's row alone selected.</summary>
    Private Shared Sub SelectCursorRow()
        Press(Keys.Shift Or Keys.Down)
        Press(Keys.Shift Or Keys.Up)
    End Sub

    <Fact>
    Public Sub DeleteCopyPasteAndCutCircuits()
        NewProgram()
        AddRung("M1", "M10")
        AddRung("M2", "M20")
        AddRung("M3", "M30")
        Seen.Clear()
        Click(F.mnuEditDelete)
        ' With nothing selected, delete only reports that no circuit is given.
        Assert.Contains("回路が指定されていません。", Seen.Single())
        Click(F.mnuDispTop)
        ' At the top with no selection, delete removes the first circuit; the empty reply answers
        ' the dialog it raises.
        Click(F.mnuEditDelete, "")
        Assert.Equal("M002 M003", Contacts())
        ' One Shift+Down from the top selects both remaining circuits, so the paste doubles them.
        Press(Keys.Shift Or Keys.Down)
        Click(F.mnuEditCopy)
        Click(F.mnuEditPaste, "")
        Assert.Equal("M002 M003 M002 M003", Contacts())
        SelectCursorRow()
        Click(F.mnuEditCut, "")
        ' The cut takes out the first M002, where the cursor row was.
        Assert.Equal("M003 M002 M003", Contacts())
        Press(Keys.Down)
        Click(F.mnuEditPaste, "")
        Assert.Equal("M003 M002 M002 M003", Contacts())
        ' A clip file that cannot be written leaves the circuit in place.
        IO.File.Delete(clip)
        ' A folder with the clip file's name makes writing the clip fail.
        IO.Directory.CreateDirectory(clip)
        Try
            SelectCursorRow()
            Seen.Clear()
            Click(F.mnuEditCut, "", "")
            ' The failed cut raises two dialogs, and the circuits stay as they were.
            Assert.Equal(2, Seen.Count)
            Assert.Equal("M003 M002 M002 M003", Contacts())
        Finally
            IO.Directory.Delete(clip)
        End Try
    End Sub

    <Fact>
    Public Sub PasteRefusesClipFileWithWrongSum()
        NewProgram()
        AddRung("M1", "M10")
        Press(Keys.Up)
        SelectCursorRow()
        Click(F.mnuEditCopy)
        ' A 9 in front of the stored sum makes it disagree with the clip contents.
        IO.File.WriteAllText(clip, IO.File.ReadAllText(clip).Replace("#SUM=", "#SUM=9"))
        Seen.Clear()
        Click(F.mnuEditPaste, "")
        Assert.Equal("M001", Contacts())
        ' The refused paste raises no dialog, and the unused empty reply is dropped when Click
        ' clears the queue.
        Assert.Empty(Seen)
    End Sub

    <Fact>
    Public Sub SearchAndGoToLineMoveTheCursor()
        NewProgram()
        AddRung("M1", "M10")
        AddRung("M2", "M20")
        AddRung("M3", "M30")
        ' The search matches "m20" against M020 without regard to case and moves the cursor to row
        ' 1.
        Click(F.mnuDispIONo, "m20")
        Assert.Equal("1", CursorRow())
        Click(F.mnuDispLineNo, "2")
        Assert.Equal("2", CursorRow())
    End Sub
End Class
