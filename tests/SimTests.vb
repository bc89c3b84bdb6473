''' <summary>
''' Runs programs in the simulator in two ways. First it goes through the menus, with the monitor
''' window and the dialogs for set/reset, elapsed values and word data. Then it loads IL text
''' straight into gSimILPrg and scans with InitPlc and ExecPlc, using ReadBit, WriteBit and
''' ReadWord. The direct tests pin the timer counting changes of S000, counter edges and CLRC, the
''' MCS-MCR output mask, and truncating word division.
''' </summary>
Public Class SimTests
    <Fact>
    Public Sub RunMonitorSetAndEnd()
        NewProgram()
        AddRung("M1", "M10")
        AddEnd()
        ' "!Yes" answers the question the run raises.
        Click(F.mnuSimRun, "!Yes")
        Assert.EndsWith("読出ﾓｰﾄﾞ - 実行中(ｼﾐｭﾚｰｼｮﾝ)", F.Text)
        Dim monitor = Global.ldcv2.My.MyProject.Forms.frmSimMon
        Assert.True(monitor.Visible)
        ' An address past W7FF leaves the row free.
        Click(monitor.mnuNumIns, "W800")
        ' W800 leaves monitor row 0 free, so M10 below lands there.
        Assert.Equal("", monitor.lblAddr(0).Text)
        Click(monitor.mnuNumIns, "M10")
        Click(F.mnuSimSetRes,
              Sub(d As frmSetRes)
                  d.txtAddr.Text = "M1"
                  d.cmdSet.PerformClick()
                  ' The dialog hands its address over through gAddrOfSetResInpBox, which is empty
                  ' again once a scan has taken it.
                  WaitFor(Function() gAddrOfSetResInpBox = "")
                  d.cmdClose.PerformClick()
              End Sub)
        Assert.True(ReadBit("M010"))
        Assert.Equal("1", monitor.lblData(0).Text)
        Click(F.mnuSimEnd)
        Assert.EndsWith("読出ﾓｰﾄﾞ", F.Text)
        Assert.False(monitor.Visible)
    End Sub

    ''' <summary>
    ''' A reply for ﾀｲﾏ経過値変更, ｶｳﾝﾀ経過値変更 and Wﾃﾞｰﾀ変更: the address and value written, and the
    ''' dialog closed once frmLadder's timer has taken them into a scan.
    ''' </summary>
    Private Shared Function Entry(addr As String, value As String) As Action(Of Form)
        Return Sub(d)
                   d.Controls("txtAddr").Text = addr
                   d.Controls("txtData").Text = value
                   CType(d.Controls("cmdWrite"), Button).PerformClick()
                   WaitFor(Function() gAddrOfTKInpBox & gAddrOfCKInpBox & gAddrOfWDInpBox = "")
                   CType(d.Controls("cmdClose"), Button).PerformClick()
               End Sub
    End Function

    <Fact>
    Public Sub ElapsedValuesAndWordDataReachTheSimulator()
        NewProgram()
        AddRung("S1F", "T1 100")
        AddRung("S1F", "C1 5")
        AddRung("M2", "C1", F.mnuSymCntClear)
        AddEnd()
        Click(F.mnuSimRun, "!Yes")
        Click(F.mnuSimTK, Entry("T1", "100"))
        Click(F.mnuSimCK, Entry("C1", "5"))
        Click(F.mnuSimWD, Entry("W1", "$FF"))
        Click(F.mnuSimEnd)
        Assert.True(ReadBit("T001"))
        Assert.True(ReadBit("C001"))
        ' The entries written during the run stay after it ends: $FF becomes 255, and the T and C
        ' bits are on.
        Assert.Equal(255L, ReadWord("W001"))
    End Sub

    Private Shared Sub Load(ParamArray prg() As String)
        prg.CopyTo(gSimILPrg, 0)
        ' gSimLastILPrg holds the count of lines loaded, and InitPlc resets the simulator before
        ' the first scan.
        gSimLastILPrg = prg.Length
        InitPlc()
    End Sub

    Private Shared Sub Scan(Optional times As Integer = 1)
        For i = 1 To times
            ExecPlc()
        Next
    End Sub

    <Fact>
    Public Sub TimerCountsChangesOfS000AndResetsWhenOff()
        Load("LD M001", "OUTT T001 2", "END")
        ' S000 left on by the last run does not count in the first scan of the next.
        WriteBit("S000", True)
        Scan()
        ' InitPlc resets the timer's record of S000 before the counting scans.
        InitPlc()
        WriteBit("M001", True)
        Scan()
        Assert.Equal(0L, ReadWord("T001"))
        WriteBit("S000", True)
        Scan(2)
        ' S000 set once and scanned twice counts one change, not two.
        Assert.Equal(1L, ReadWord("T001"))
        Assert.False(ReadBit("T001"))
        WriteBit("S000", False)
        Scan()
        ' Turning S000 off is the second change, which reaches the preset 2 and sets the timer
        ' bit.
        Assert.True(ReadBit("T001"))
        WriteBit("M001", False)
        Scan()
        Assert.Equal(0L, ReadWord("T001"))
        Assert.False(ReadBit("T001"))
    End Sub

    <Fact>
    Public Sub CounterCountsRisingEdgesAndClrcClears()
        Load("LD M001", "OUTC C001 2", "LD M002", "CLRC C001", "END")
        WriteBit("M001", True)
        Scan(2)
        ' Holding M001 on for two scans is one rising edge, so the count is 1.
        Assert.Equal(1L, ReadWord("C001"))
        WriteBit("M001", False)
        Scan()
        WriteBit("M001", True)
        Scan()
        ' Off and then on again gives the second edge and reaches the preset 2.
        Assert.True(ReadBit("C001"))
        WriteBit("M002", True)
        Scan(2)
        Assert.Equal(0L, ReadWord("C001"))
        Assert.False(ReadBit("C001"))
    End Sub

    <Fact>
    Public Sub McsMasksOutputsUpToMcr()
        Load("LD M001", "MCS", "LD S01F", "OUT M010", "MCR", "LD S01F", "OUT M011", "END")
        Scan()
        Assert.False(ReadBit("M010"))
        ' With M001 off, MCS holds M010 off, while M011 after MCR still follows S01F.
        Assert.True(ReadBit("M011"))
        WriteBit("M001", True)
        Scan()
        Assert.True(ReadBit("M010"))
    End Sub

    <Fact>
    Public Sub WordDivisionTruncates()
        Load("LD S01F", "OUT S031 7", "OUT S033 2", "OUT S03F", "OUT S034 W001", "END")
        Scan()
        ' 7 and 2 are loaded and their quotient stored in W001 is 3, with the half dropped.
        Assert.Equal(3L, ReadWord("W001"))
    End Sub
End Class
