Public Class SimTests
    <Fact>
    Public Sub WordDivisionTruncates()
        Dim prg = {"LD S01F", "OUT S031 7", "OUT S033 2", "OUT S03F", "OUT S034 W001", "END"}
        prg.CopyTo(gSimILPrg, 0)
        gSimLastILPrg = prg.Length
        InitPlc()
        ExecPlc()
        Assert.Equal(3L, ReadWord("W001"))
    End Sub
End Class
