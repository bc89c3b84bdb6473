''' <summary>
''' Checks how ladder circuits drawn on a 7×7 grid are turned into instruction-list text, first one
''' circuit at a time and then as a whole program. Each test draws with the Ladder helpers. Columns
''' 0 to 5 hold contacts or lines, column 6 holds the coil, and Link marks a vertical join at the
''' left edge of a column. The IL helper runs CnvLadScrToILScr and joins its lines, or returns
''' "False" and the code left in cell (0, 0). The last test puts grid rows into a program array and
''' checks the circuit headers, the row-to-line table and the drawing option in gCnvCdt.OptLad.
''' </summary>
Public Class CnvCircTests
    <Fact>
    Public Sub SelfHoldingRung()
        Dim s = Rung("M010", "M001", "M002")
        ' Making the second contact a "B" is what turns AND M002 into ANDNOT M002.
        s(1, 0).Sym = "B"
        Cell(s, 0, 1, "A", "M010")
        ' The link at the left edge of column 1 closes the row-1 branch just after M001, so M010
        ' is ORed with M001 alone, before M002.
        Link(s, 1, 0)
        Assert.Equal("LD M001, OR M010, ANDNOT M002, OUT M010", IL(s))
    End Sub

    <Fact>
    Public Sub LowerBranchJoiningLaterAndItsStrayLines()
        Dim s = Rung("M010", "M001", "M002")
        Cell(s, 0, 1, "A", "M003")
        ' Row 1 runs M003 and lines through column 2, so the link at column 3 joins it after both
        ' M001 and M002, and M003 is ORed with the whole series.
        Lines(s, 1, 1, 2)
        Link(s, 3, 0)
        Assert.Equal("LD M001, AND M002, OR M003, OUT M010", IL(s))
        ' Lines running on past the junction lead nowhere and change nothing.
        s = Rung("M010", "M001", "M002")
        Cell(s, 0, 1, "A", "M003")
        ' Row 1 now runs to column 5, beyond the column-3 join.
        Lines(s, 1, 1, 5)
        Link(s, 3, 0)
        Assert.Equal("LD M001, AND M002, OR M003, OUT M010", IL(s))
    End Sub

    <Fact>
    Public Sub ParallelPairsSideBySide()
        Dim s = Rung("M010", "M001", "M002")
        Cell(s, 0, 1, "A", "M003")
        Cell(s, 1, 1, "A", "M004")
        Link(s, 1, 0)
        ' Links at columns 1 and 2 close two separate parallel blocks, (M001 | M003) and (M002 |
        ' M004), which ANDSTACK then puts in series.
        Link(s, 2, 0)
        Assert.Equal("LD M001, OR M003, LD M002, OR M004, ANDSTACK, OUT M010", IL(s))
    End Sub

    <Fact>
    Public Sub ThreeParallelContactsBetweenSeriesContacts()
        Dim s = Rung("M010", "M001", "M002", "M003")
        Cell(s, 1, 1, "B", "M004")
        Cell(s, 1, 2, "A", "M005")
        For y = 0 To 1
            Link(s, 1, y)
            ' Both edges of column 1 are linked for rows 0-1 and 1-2, so M002, B M004 and M005
            ' form one parallel block in series between M001 and M003.
            Link(s, 2, y)
        Next
        Assert.Equal("LD M001, LD M002, ORNOT M004, OR M005, ANDSTACK, AND M003, OUT M010", IL(s))
    End Sub

    <Fact>
    Public Sub ThreeSeriesRowsInParallel()
        Dim s = Rung("M010", "M001", "M002")
        Cell(s, 0, 1, "A", "M003")
        Cell(s, 1, 1, "A", "M004")
        Cell(s, 0, 2, "A", "M005")
        Cell(s, 1, 2, "A", "M006")
        Link(s, 2, 0)
        ' Each lower row is a two-contact series block of its own, so the result has three LD…AND
        ' groups followed by two ORSTACKs.
        Link(s, 2, 1)
        Assert.Equal("LD M001, AND M002, LD M003, AND M004, LD M005, AND M006, ORSTACK, ORSTACK, OUT M010", IL(s))
    End Sub

    <Fact>
    Public Sub CoilColumnInstructions()
        Dim s = Rung("M010", "M001")
        Coil(s, 1, "T001 100")
        Coil(s, 2, "[SET] M020")
        Link(s, 6, 0)
        ' Links in column 6 share row 0's condition with the coils on rows 1 and 2, which have no
        ' contacts of their own.
        Link(s, 6, 1)
        ' A coil written "T001 100" gives OUTT with its preset, and "[SET] M020" gives SET.
        Assert.Equal("LD M001, OUT M010, OUTT T001 100, SET M020", IL(s))
        Assert.Equal("END", IL(Rung("[END]")))
        Assert.Equal("LD M001, MCS", IL(Rung("[MCS]", "M001")))
    End Sub

    <Fact>
    Public Sub RungsThatCannotBeConverted()
        Dim s = Rung("M010", "M001")
        s(6, 0).Sym = "S"
        s(6, 0).Right = "N"
        s(6, 0).Addr = ""
        ' The IL helper reads the failure code back from s(0, 0).Code.
        Assert.Equal("False 123", IL(s))
        ' M002 is bypassed by a plain line on row 1.
        s = Rung("M010", "M001", "M002")
        Cell(s, 1, 1, "L")
        Link(s, 1, 0)
        Link(s, 2, 0)
        ' Links at both edges of column 1 put the plain line in parallel with M002 alone, and the
        ' conversion rejects that with code 121.
        Assert.Equal("False 121", IL(s))
    End Sub

    <Fact>
    Public Sub WrittenCircuitIsTidied()
        ' A contact after a line moves left; a link to nothing and a dead-end line go.
        Dim s = NewScr()
        Cell(s, 0, 0, "L")
        Cell(s, 1, 0, "A", "M001")
        Lines(s, 0, 2, 5)
        Coil(s, 0, "M010")
        Link(s, 3, 0)
        Lines(s, 2, 0, 1)
        ' The conversion rewrites s in place, so the assertions below read the tidied grid.
        Assert.Equal("LD M001, OUT M010", IL(s))
        Assert.Equal("A", s(0, 0).Sym)
        Assert.Equal("M001", s(0, 0).Addr)
        Assert.Equal("L", s(1, 0).Sym)
        ' "N" in Down shows that the link at column 3, which led to the empty row 1, is gone.
        Assert.Equal("N", s(3, 0).Down)
        ' Row 2's two-cell line touches no link, and its first cell ends up as "S".
        Assert.Equal("S", s(0, 2).Sym)
    End Sub

    <Fact>
    Public Sub ProgramOfSeveralCircuits()
        Dim prg(6, 1023) As uRealLadCell
        InitLadPrg(prg, 1023, 0)
        Dim first = Rung("M010", "M001", "M002")
        first(1, 0).Sym = "B"
        Cell(first, 0, 1, "A", "M010")
        Link(first, 1, 0)
        For x = 0 To 6
            prg(x, 0) = first(x, 0)
            prg(x, 1) = first(x, 1)
            ' Row 0 of an "[END]" rung becomes program row 2, a circuit of its own.
            prg(x, 2) = Rung("[END]")(x, 0)
        Next
        Dim il(12276) As String, xtable(1023) As Integer
        Dim lastIL, errLine, errCode As Integer
        gCnvCdt.OptLad = "1"
        ' The 3 matches the three filled program rows.
        Assert.True(CnvLadPrgToILPrg(prg, 3, errLine, errCode, il, lastIL, xtable))
        Assert.Equal({"", "**** Line 0 - 1 ***", "LD M001", "OR M010", "ANDNOT M002", "OUT M010",
                      "", "**** Line 2 ***", "END"}, il.Take(lastIL))
        ' Each ladder row maps to the last IL line of its circuit.
        Assert.Equal({5, 5, 8}, xtable.Take(3))
        ' With the drawing option, each row comes first as four "*" lines.
        gCnvCdt.OptLad = "-1"
        ' lastIL goes back to 0 before converting again, the same start the first call had.
        lastIL = 0
        Assert.True(CnvLadPrgToILPrg(prg, 3, errLine, errCode, il, lastIL, xtable))
        Assert.True(il.Take(8).All(Function(l) l.StartsWith("*")))
        Assert.Equal({"LD M001", "OR M010", "ANDNOT M002", "OUT M010"}, il.Skip(8).Take(4))
        Assert.Equal("END", il(lastIL - 1))
    End Sub
End Class
