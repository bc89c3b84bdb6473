''' <summary>
''' Checks the File menu. A saved program opens again, a truncated file is refused, and a wrong sum
''' raises a prompt. A changed program asks to be saved before it is discarded. The text output
''' draws both rungs, and exit on an unchanged program shows only a goodbye message. The window
''' title names the current file.
''' </summary>
Public Class FileTests
    <Fact>
    Public Sub SavedProgramOpensAgain()
        NewProgram()
        AddRung("M1", "M10")
        AddRung("M2", "M20")
        Dim file = TempPath("二回路.lad")
        Click(F.mnuFileSaveAs, file)
        Assert.Contains("二回路.lad - ", F.Text)
        Click(F.mnuFileNew)
        Assert.Equal("", Contacts())
        Click(F.mnuFileOpen, file)
        Assert.Contains("二回路.lad - ", F.Text)
        Assert.Equal("LD M001, OUT M010", ViewerIL())
        Press(Keys.Down)
        Assert.Equal("LD M002, OUT M020", ViewerIL())
        ' A file cut short is refused, and its file number is free again for the next open.
        Dim cut = TempPath("短い.lad")
        ' Only the first five lines are kept.
        IO.File.WriteAllLines(cut, IO.File.ReadAllLines(file).Take(5))
        Seen.Clear()
        ' Seen(1) is the dialog after the file dialog, answered with an empty reply.
        Click(F.mnuFileOpen, cut, "")
        Assert.Contains("ファイルが壊れているか", Seen(1))
        Assert.Equal("", Contacts())
        ' A sum that does not match asks; No leaves an empty program.
        Dim text = IO.File.ReadAllText(file)
        ' Adding 5 skips "#SUM=", so the 9 is written in front of the stored sum.
        Dim sumAt = text.IndexOf("#SUM=") + 5
        IO.File.WriteAllText(file, text.Substring(0, sumAt) & "9" & text.Substring(sumAt))
        Seen.Clear()
        ' "!No" answers the sum question, and the program is left empty under the default name.
        Click(F.mnuFileOpen, file, "!No")
        Assert.Contains("サム値が異常です。", Seen(1))
        Assert.Equal("", Contacts())
        Assert.StartsWith("未定義.lad - ", F.Text)
    End Sub

    <Fact>
    Public Sub CancelledSaveKeepsChangedProgram()
        NewProgram()
        AddRung("M1", "M10")
        Dim file = IO.Path.Combine(Environment.CurrentDirectory, "未定義.lad")
        IO.File.Delete(file)
        Seen.Clear()
        ' "!Yes" accepts saving the changed program, and "!Cancel" then cancels its save dialog,
        ' whose title is Seen(1).
        Click(F.mnuFileOpen, "!Yes", "!Cancel")
        Assert.Equal("LD Cv2! [ ﾌﾟﾛｸﾞﾗﾑﾌｧｲﾙを保存 ] ", Seen(1))
        Assert.False(IO.File.Exists(file))
        Click(F.mnuFileNew, "!Yes", "!Cancel")
        ' A cancelled save also keeps New from clearing the program.
        Assert.Equal("M001", Contacts())
    End Sub

    <Fact>
    Public Sub TextOutputDrawsBothRungs()
        NewProgram()
        AddRung("M1", "M10")
        AddRung("M2", "M20")
        Dim file = TempPath("ﾗﾀﾞｰ図.txt")
        Click(F.mnuFileTxtOut, file, "")
        Dim text = IO.File.ReadAllText(file)
        ' Each rung is drawn as its row number, a line, a contact "| |", more line and a coil "(
        ' )".
        Assert.Matches("0\+-+\| \|-+\( \)", text)
        Assert.Matches("M001 +M010", text)
        Assert.Matches("1\+-+\| \|-+\( \)", text)
        Assert.Matches("M002 +M020", text)
    End Sub

    <Fact>
    Public Sub ExitOnUnchangedProgramSaysGoodbye()
        NewProgram()
        Dim main = F
        Click(main.mnuFileExit)
        ' With nothing changed, exit asks nothing and shows only the goodbye message before the
        ' window is disposed.
        Assert.Equal({"LD Cv2! LD Cv2!を終了します。"}, Seen)
        Assert.True(main.IsDisposed)
    End Sub
End Class
