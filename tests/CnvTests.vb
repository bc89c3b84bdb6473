''' <summary>
''' Exercises the conversion menus. The condition dialog saves a condition file and opens it again.
''' The run command writes C source or IL text depending on gCnvCdt.MPU. The result command opens
''' the written file. A Small-model limit refuses memory past M07F. Dialogs are answered from
''' Click's reply queue, and the converted file paths come from temporary folders.
''' </summary>
Public Class CnvTests
    <Fact>
    Public Sub ConditionsSavedAndOpenedAgain()
        Dim file = TempPath("条件.cdt")
        Click(F.mnuCnvCdt,
              Sub(d As frmCondition)
                  d.cboMPU.Text = "命令語"
                  d.chkOptLad.Checked = False
                  d.txtCnvOpt.Text = "-nh"
                  d.TxtMemo.Text = "ﾃｽﾄ"
                  d.mnuFileSaveAs.PerformClick()
                  d.cboMPU.Text = "C言語"
                  d.chkOptLad.Checked = True
                  d.txtCnvOpt.Text = ""
                  d.TxtMemo.Text = ""
                  d.mnuFileOpen.PerformClick()
                  d.Close()
              End Sub,
              file, "", file, "")
        ' Closing the dialog leaves the reopened values in gCnvCdt. The unchecked box becomes "0",
        ' and the option text comes back upper-cased as "-NH".
        Assert.Equal("命令語", gCnvCdt.MPU)
        Assert.Equal("0", gCnvCdt.OptLad)
        Assert.Equal("-NH", gCnvCdt.CnvOpt)
        Assert.Equal("ﾃｽﾄ", gCnvCdt.Memo)
    End Sub

    <Fact>
    Public Sub ConvertToCAndToInstructionList()
        NewProgram()
        AddRung("M1", "M10")
        AddEnd()
        gCnvCdt.MPU = "C言語"
        Dim cFile = TempPath("plc.c")
        Click(F.mnuCnvRun, cFile, "")
        Dim c = IO.File.ReadAllText(cFile)
        ' The C output loads the contact into rg, then writes it to the coil's m element masked
        ' with mc.
        Assert.Contains("rg = m[0x001];", c)
        Assert.Contains("m[0x010] = rg & mc & 0x01;", c)
        gCnvCdt.MPU = "命令語"
        gCnvCdt.OptLad = "0"
        Dim ilFile = TempPath("plc.il")
        Click(F.mnuCnvRun, ilFile, "")
        ' The first two lines, a blank and a circuit header as in the program conversion test, are
        ' skipped; the blank before END starts the second circuit.
        Assert.Equal({"LD M001", "OUT M010", "", "END"}, IO.File.ReadAllLines(ilFile).Skip(2))
    End Sub

    <Fact>
    Public Sub ResultOpensInNotepad()
        NewProgram()
        AddEnd()
        gCnvCdt.MPU = "命令語"
        Dim file = TempPath("end.il")
        Click(F.mnuCnvRun, file, "")
        ' A notepad.exe of the test's own, first on PATH, writes down its arguments.
        Dim args = TempPath("args")
        Dim notepad = IO.Path.Combine(IO.Path.GetDirectoryName(args), "notepad.exe")
        ' The script writes its arguments into the args file, so the test can read back what the
        ' program passed to notepad.
        IO.File.WriteAllText(notepad, "#!/bin/sh" & vbLf & "echo ""$@"" > '" & args & "'" & vbLf)
        Diagnostics.Process.Start("chmod", "+x " & notepad).WaitForExit()
        Dim path = Environment.GetEnvironmentVariable("PATH")
        ' Prepending the folder with ":" makes it searched before the rest of PATH.
        Environment.SetEnvironmentVariable("PATH", IO.Path.GetDirectoryName(notepad) & ":" & path)
        Try
            Click(F.mnuCnvResult)
            WaitFor(Function() IO.File.Exists(args))
        Finally
            ' PATH is restored even when the click or the wait throws.
            Environment.SetEnvironmentVariable("PATH", path)
        End Try
        ' TrimEnd drops echo's newline; the one argument is the path of the file just converted.
        Assert.Equal(file, IO.File.ReadAllText(args).TrimEnd())
    End Sub

    <Fact>
    Public Sub SmallModelRefusesMemoryPastM07F()
        NewProgram()
        AddRung("M7F", "M10")
        AddRung("M80", "M11")
        AddEnd()
        gCnvCdt.MPU = "C言語(Smallﾓﾃﾞﾙ)"
        Seen.Clear()
        Click(F.mnuCnvRun, "")
        ' Seen was cleared just before the run, so its single entry is this run's error report for
        ' M80.
        Assert.Contains("エラー  301", Seen.Single())
    End Sub
End Class
