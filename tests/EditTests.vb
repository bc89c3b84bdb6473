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
        Click(F.mnuEditExit, "")
        Press(Keys.Up)
        Return ViewerIL()
    End Function

    <Fact>
    Public Sub OrContacts()
        InsertRung()
        Click(F.mnuSynOrA, "M10")
        Assert.Equal("LD M001, OR M010, OUT M010", WrittenIL())
        InsertRung()
        Click(F.mnuSynOrB, "M10")
        Assert.Equal("LD M001, ORNOT M010, OUT M010", WrittenIL())
    End Sub

    <Fact>
    Public Sub RightUpLinkClosesBranch()
        InsertRung()
        Click(F.mnuSymA, "M3")
        Click(F.mnuSymA, "M4")
        Press(Keys.Left)
        Click(F.mnuSymRightUp)
        Assert.Equal("LD M001, LD M003, AND M004, ORSTACK, OUT M010", WrittenIL())
    End Sub

    <Fact>
    Public Sub ShiftDownExtendsSelection()
        InsertRung()
        Click(F.mnuSynOrA, "M10")
        WrittenIL()
        Press(Keys.Up)
        Press(Keys.Shift Or Keys.Down)
        Press(Keys.Shift Or Keys.Down)
        For row = 0 To 2
            Assert.Equal(Drawing.Color.Yellow, LineNoColor(row))
        Next
    End Sub

    <Fact>
    Public Sub SavingNewProgramAsksForName()
        NewProgram()
        Dim file = IO.Path.Combine(Environment.CurrentDirectory, "未定義.lad")
        IO.File.Delete(file)
        Click(F.mnuFileSave, "!Cancel")
        Assert.Equal("LD Cv2! [ ﾌﾟﾛｸﾞﾗﾑﾌｧｲﾙを保存 ] ", Seen.Single())
        Assert.False(IO.File.Exists(file))
    End Sub

    <Fact>
    Public Sub LadderCheckPointsAtSecondCoil()
        InsertRung()
        Click(F.mnuEditExit, "")
        Click(F.mnuEditInsMode)
        Click(F.mnuSymA, "M2")
        Click(F.mnuSymLine)
        Click(F.mnuSymCoil, "M10")
        Click(F.mnuEditExit, "")
        Click(F.mnuEditInsMode)
        Click(F.mnuSymLine)
        Click(F.mnuSymEnd)
        Click(F.mnuEditExit, "")
        Seen.Clear()
        Click(F.mnuCnvChk, "")
        Assert.Contains("エラー  208", Seen.Single())
        Assert.Equal(Drawing.Color.Cyan, LineNoColor(0))
        Assert.Equal("1", F.Controls("lblLineNo0").Text)
    End Sub
End Class
