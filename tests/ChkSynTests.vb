''' <summary>
''' Tests the IL syntax checker against whole programs written as one string. Check splits the
''' string at semicolons into IL lines and passes them with their count to ChkSynILPrg. It returns 0
''' for a pass, or the error code the checker reported, and errLine receives the line index the
''' checker gave. The fact test expects a program with timers, counters, S instructions, an MCS/MCR
''' pair and an empty line to pass.
''' </summary>
Public Class ChkSynTests
    Private Shared Function Check(program As String, ByRef errLine As Integer) As Integer
        Dim il = program.Split(";"c)
        Dim errCode As Integer
        ' Starts at -1, so a line index the checker never writes reads back as -1.
        errLine = -1
        If ChkSynILPrg(il, il.Length, errCode, errLine) Then Return 0
        Return errCode
    End Function

    <Fact>
    Public Sub SoundProgramPasses()
        Dim errLine As Integer
        Assert.Equal(0, Check("**** Line 0 ***;LD M001;OR M002;OUT M010;OUTT T001 100;SET M020;" &
                              "LD S01F;MCS;LD M003;OUT S030 W001;OUT S030 W001;OUT S031 $FF;OUT S020 M030;" &
                              "LD C001;OUTC C001 10;LD M004;CLRC C001;;MCR;END", errLine))
    End Sub

    <Theory>
    <InlineData(200, 0, "**** Line 0 ***;")>
    <InlineData(201, 1, "LD M001;OUT T001;END")>
    <InlineData(201, 1, "LD M001;OUTT T001;END")>
    <InlineData(201, 1, "LD M001;OUT S030 M001;END")>
    <InlineData(201, 0, "LD M800;OUT M001;END")>
    <InlineData(202, 1, "LD M001;JMP M002;OUT M001;END")>
    <InlineData(202, 1, "LD M001;ORSTACK;OUT M001;END")>
    <InlineData(202, 2, "LD M001;LD M002;OUT M010;END")>
    <InlineData(202, 9, "LD M000;LD M001;LD M002;LD M003;LD M004;LD M005;LD M006;LD M007;LD M008;LD M009")>
    <InlineData(203, 0, "AND M001;OUT M010;END")>
    <InlineData(203, 0, "OUT M010;END")>
    <InlineData(203, 1, "LD M001;MCR;END")>
    <InlineData(203, 2, "LD M001;OUT M010;LD M002")>
    <InlineData(204, 0, "MCR;END")>
    <InlineData(204, 1, "LD M001;MCS;END")>
    <InlineData(205, 1, "LD M001;OUT M010")>
    <InlineData(205, 3, "LD M001;OUT M010;END;END")>
    <InlineData(206, 3, "LD M001;OUTC C001 5;LD M002;OUTC C001 5;END")>
    <InlineData(206, 1, "LD M001;OUTC C001 5;LD M002;CLRC C002;END")>
    <InlineData(207, 3, "LD M001;OUTT T001 5;LD M002;OUTT T001 6;END")>
    <InlineData(208, 3, "LD M001;OUT M010;LD M002;OUT M010;END")>
    Public Sub FaultsGiveTheirCodeAndLine(code As Integer, line As Integer, program As String)
        Dim errLine As Integer
        Assert.Equal(code, Check(program, errLine))
        Assert.Equal(line, errLine)
    End Sub
End Class
