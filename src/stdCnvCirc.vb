''' <summary>
''' Turns a 7-by-7 ladder grid into instruction-list lines. The grid is indexed by column then row,
''' and column 6 holds the outputs. CnvLadScrToILScr first runs the ChkLadScr rules on the caller's
''' grid and rewrites it with the NrmLadScr rules. It then copies the grid and keeps rewriting the
''' copy, folding series contacts into AND stacks and parallel contacts into OR stacks inside one
''' cell's Addr, until no rule applies. MinLadScrToIL then requires that the rung has shrunk to the
''' cell at (0,0) plus its outputs, and splits that cell's slash-joined Addr into lines in BB, which
''' the OptILScr rules tighten. Every failure leaves a numeric code, and for the checks a cursor, in
''' cell (0,0)'s Code, CsrX and CsrY.
''' </summary>
Module stdCnvCirc
    ''' <summary>
    ''' Returns True with BB filled, or False with the error code in AA(0,0).Code. AA is changed in
    ''' place: its addresses pass through XTrim and it is reduced with NrmLadScr1, 2 and 4.
    ''' NrmLadScr3, the ShrLadScr folds and all Addr concatenation happen only on the copy CC.
    ''' </summary>
    Function CnvLadScrToILScr(AA(,) As uRealLadCell, BB() As uILLine) As Boolean
        ' Working copy that the folds may reshape freely, so AA keeps the cells the user drew.
        Dim CC(6, 6) As uRealLadCell
        ' AndAlso stops at the first failing check, so only that check's code and cursor are left
        ' in AA(0,0).
        If (ChkLadScr1(AA) _
            AndAlso ChkLadScr2(AA) _
            AndAlso ChkLadScr3(AA) _
            AndAlso ChkLadScr4(AA) _
            AndAlso ChkLadScr5(AA) _
            AndAlso ChkLadScr6(AA) _
            AndAlso ChkLadScr7(AA) _
            AndAlso ChkLadScr8(AA) _
            AndAlso ChkLadScr9(AA)) Then
            ' Trimming comes before checks 10 to 12 because those three inspect Addr text.
            IONrmLadScr1(AA)
            If (ChkLadScr10(AA) _
                AndAlso ChkLadScr11(AA) _
                AndAlso ChkLadScr12(AA)) Then
                ' The loop body is empty and the condition does the work. OrElse stops at the
                ' first rule that changed something, so the loop repeats until one pass in which
                ' all three rules report no change.
                Do

                Loop While (
                    NrmLadScr1(AA) _
                    OrElse NrmLadScr2(AA) _
                    OrElse NrmLadScr4(AA))
                ' The copy is taken from the already normalized AA, so CC starts without the
                ' dangling lines and links those rules remove.
                CopyLadScr(AA, CC)
                ' CC is first brought to a fixed point of the four NrmLadScr rules. Only the next
                ' loop adds the two folds, and the NrmLadScr rules are still tried ahead of them
                ' on every pass.
                Do

                Loop While (
                    NrmLadScr1(CC) _
                    OrElse NrmLadScr2(CC) _
                    OrElse NrmLadScr3(CC) _
                    OrElse NrmLadScr4(CC))
                ' Each fold leaves an L or empty S cell behind, which the NrmLadScr rules then
                ' tidy so further folds can match. Example: row 0 with A "M001" then B "M002"
                ' becomes one cell "M001/LDNOT M002/ANDSTACK".
                Do

                Loop While (
                    NrmLadScr1(CC) _
                    OrElse NrmLadScr2(CC) _
                    OrElse NrmLadScr3(CC) _
                    OrElse NrmLadScr4(CC) _
                    OrElse ShrLadScr1(CC) _
                    OrElse ShrLadScr2(CC))
                ' Checks 11 and 12 are left out here because folded cells now hold slash-joined
                ' text rather than one address. Check 10 still holds, since every absorbed cell
                ' has its Addr cleared. MinLadScrToIL runs only if all checks pass, as the last
                ' term of the chain.
                If (ChkLadScr1(CC) _
                    AndAlso ChkLadScr2(CC) _
                    AndAlso ChkLadScr3(CC) _
                    AndAlso ChkLadScr4(CC) _
                    AndAlso ChkLadScr5(CC) _
                    AndAlso ChkLadScr6(CC) _
                    AndAlso ChkLadScr7(CC) _
                    AndAlso ChkLadScr8(CC) _
                    AndAlso ChkLadScr9(CC) _
                    AndAlso ChkLadScr10(CC) _
                    AndAlso MinLadScrToIL(CC, BB)) Then
                    ' Each OptILScr call folds at most one pair and exits, so the loop repeats
                    ' until neither finds anything.
                    Do

                    Loop While (
                        OptILScr1(BB) OrElse OptILScr2(BB))
                    CnvLadScrToILScr = True
                    Exit Function
                Else
                    ' Every failing path on CC writes CC(0,0).Code, and only that code is copied
                    ' back. The cursor is set to the origin because CC's cells may no longer sit
                    ' where they are in AA.
                    AA(0, 0).CsrX = 0
                    AA(0, 0).CsrY = 0
                    AA(0, 0).Code = CC(0, 0).Code
                End If
            End If
        End If
        ' Reached on any failure, with AA(0,0).Code already set by a check or by the copy above.
        CnvLadScrToILScr = False
    End Function


    ''' <summary>
    ''' Copies the symbol, the four link fields and Addr of all 49 cells. Code, CsrX and CsrY are
    ''' not copied, so CC(0,0)'s error fields mean something only after a check or MinLadScrToIL
    ''' writes them.
    ''' </summary>
    Private Sub CopyLadScr(AA(,) As uRealLadCell, BB(,) As uRealLadCell)
        For Cnt1 As Integer = 0 To 6
            For Cnt2 As Integer = 0 To 6
                BB(Cnt1, Cnt2).Sym = AA(Cnt1, Cnt2).Sym
                BB(Cnt1, Cnt2).Up = AA(Cnt1, Cnt2).Up
                BB(Cnt1, Cnt2).Down = AA(Cnt1, Cnt2).Down
                BB(Cnt1, Cnt2).Left = AA(Cnt1, Cnt2).Left
                BB(Cnt1, Cnt2).Right = AA(Cnt1, Cnt2).Right
                BB(Cnt1, Cnt2).Addr = AA(Cnt1, Cnt2).Addr
            Next Cnt2
        Next Cnt1
    End Sub
    ''' <summary>
    ''' Columns 0 to 5 may hold only A, B, L or S; column 6 is covered by ChkLadScr4. Like checks 2
    ''' to 10, it keeps scanning after a failure, so the cursor ends on the last offending cell in
    ''' column-major order. Example: bad cells at (1,4) and (3,0) leave the cursor at (3,0).
    ''' </summary>
    Private Function ChkLadScr1(AA(,) As uRealLadCell) As Boolean
        ChkLadScr1 = True
        For Cnt1 As Integer = 0 To 5
            For Cnt2 As Integer = 0 To 6
                If (AA(Cnt1, Cnt2).Sym = "A") _
                        Or (AA(Cnt1, Cnt2).Sym = "B") _
                        Or (AA(Cnt1, Cnt2).Sym = "L") _
                        Or (AA(Cnt1, Cnt2).Sym = "S") _
                        Then
                Else
                    ChkLadScr1 = False
                    AA(0, 0).Code = 101
                    AA(0, 0).CsrX = Cnt1
                    AA(0, 0).CsrY = Cnt2
                End If
            Next Cnt2
        Next Cnt1
    End Function
    ''' <summary>
    ''' Every A, B or L in columns 0 to 5 must link right, and the cell to its right must link left
    ''' to meet it. Cnt1 + 1 stays within column 6.
    ''' </summary>
    Private Function ChkLadScr2(AA(,) As uRealLadCell) As Boolean
        ChkLadScr2 = True
        For Cnt1 As Integer = 0 To 5
            For Cnt2 As Integer = 0 To 6
                If (AA(Cnt1, Cnt2).Sym = "A") _
                        Or (AA(Cnt1, Cnt2).Sym = "B") _
                        Or (AA(Cnt1, Cnt2).Sym = "L") _
                    Then
                    ' The empty first case means the cell passes; any other combination falls to
                    ' Case Else.
                    Select Case True
                        Case (AA(Cnt1, Cnt2).Right = "R") _
                                And (AA(Cnt1 + 1, Cnt2).Left = "L")
                        Case Else
                            ChkLadScr2 = False
                            AA(0, 0).Code = 102
                            AA(0, 0).CsrX = Cnt1
                            AA(0, 0).CsrY = Cnt2
                    End Select
                End If
            Next Cnt2
        Next Cnt1
    End Function
    ''' <summary>
    ''' An empty cell must not link right, and its right neighbour must not link back into it.
    ''' </summary>
    Private Function ChkLadScr3(AA(,) As uRealLadCell) As Boolean
        ChkLadScr3 = True
        For Cnt1 As Integer = 0 To 5
            For Cnt2 As Integer = 0 To 6
                If (AA(Cnt1, Cnt2).Sym = "S") Then
                    Select Case True
                        Case (AA(Cnt1, Cnt2).Right = "N") _
                                And (AA(Cnt1 + 1, Cnt2).Left = "N")
                        Case Else
                            ChkLadScr3 = False
                            AA(0, 0).Code = 103
                            AA(0, 0).CsrX = Cnt1
                            AA(0, 0).CsrY = Cnt2
                    End Select
                End If
            Next Cnt2
        Next Cnt1
    End Function
    ''' <summary>
    ''' The output column may hold only C or S.
    ''' </summary>
    Private Function ChkLadScr4(AA(,) As uRealLadCell) As Boolean
        ChkLadScr4 = True
        For Cnt1 As Integer = 0 To 6
            If (AA(6, Cnt1).Sym = "C") _
                    Or (AA(6, Cnt1).Sym = "S") _
                Then
            Else
                ChkLadScr4 = False
                AA(0, 0).Code = 104
                AA(0, 0).CsrX = 6
                AA(0, 0).CsrY = Cnt1
            End If
        Next Cnt1
    End Function
    ''' <summary>
    ''' Every C in column 6 must have Right "R".
    ''' </summary>
    Private Function ChkLadScr5(AA(,) As uRealLadCell) As Boolean
        ChkLadScr5 = True
        For Cnt1 As Integer = 0 To 6
            If (AA(6, Cnt1).Sym = "C") _
                    And (AA(6, Cnt1).Right <> "R") _
                Then
                ChkLadScr5 = False
                AA(0, 0).Code = 105
                AA(0, 0).CsrX = 6
                AA(0, 0).CsrY = Cnt1
            End If
        Next Cnt1
    End Function
    ''' <summary>
    ''' Every S in column 6 must have Right "N".
    ''' </summary>
    Private Function ChkLadScr6(AA(,) As uRealLadCell) As Boolean
        ChkLadScr6 = True
        For Cnt1 As Integer = 0 To 6
            If (AA(6, Cnt1).Sym = "S") _
                    And (AA(6, Cnt1).Right <> "N") _
                Then
                ChkLadScr6 = False
                AA(0, 0).Code = 106
                AA(0, 0).CsrX = 6
                AA(0, 0).CsrY = Cnt1
            End If
        Next Cnt1
    End Function
    ''' <summary>
    ''' Each link field may hold only its own letter or "N". And binds tighter than Or, so each pair
    ''' of tests forms one side of the Or chain. Example: Up "D" fails.
    ''' </summary>
    Private Function ChkLadScr7(AA(,) As uRealLadCell) As Boolean
        ChkLadScr7 = True
        For Cnt1 As Integer = 0 To 6
            For Cnt2 As Integer = 0 To 6
                If (AA(Cnt1, Cnt2).Up <> "U") _
                            And (AA(Cnt1, Cnt2).Up <> "N") _
                        Or (AA(Cnt1, Cnt2).Down <> "D") _
                            And (AA(Cnt1, Cnt2).Down <> "N") _
                        Or (AA(Cnt1, Cnt2).Left <> "L") _
                            And (AA(Cnt1, Cnt2).Left <> "N") _
                        Or (AA(Cnt1, Cnt2).Right <> "R") _
                            And (AA(Cnt1, Cnt2).Right <> "N") _
                    Then
                    ChkLadScr7 = False
                    AA(0, 0).Code = 107
                    AA(0, 0).CsrX = Cnt1
                    AA(0, 0).CsrY = Cnt2
                End If
            Next Cnt2
        Next Cnt1
    End Function
    ''' <summary>
    ''' Vertical links in columns 1 to 6 must match at both ends: a Down "D" needs Up "U" directly
    ''' below, and a Down "N" needs Up "N". Column 0 is not checked here, and rows stop at 5 because
    ''' each row is compared with the one below.
    ''' </summary>
    Private Function ChkLadScr8(AA(,) As uRealLadCell) As Boolean
        ChkLadScr8 = True
        For Cnt1 As Integer = 1 To 6
            For Cnt2 As Integer = 0 To 5
                If (AA(Cnt1, Cnt2).Down = "D") _
                            And (AA(Cnt1, Cnt2 + 1).Up = "U") _
                        Or (AA(Cnt1, Cnt2).Down = "N") _
                            And (AA(Cnt1, Cnt2 + 1).Up = "N") _
                    Then
                Else
                    ChkLadScr8 = False
                    AA(0, 0).Code = 108
                    AA(0, 0).CsrX = Cnt1
                    AA(0, 0).CsrY = Cnt2
                End If
            Next Cnt2
        Next Cnt1
    End Function
    ''' <summary>
    ''' Only cell (0,0) is checked, and it needs both Up "U" and Down "D".
    ''' </summary>
    Private Function ChkLadScr9(AA(,) As uRealLadCell) As Boolean
        ChkLadScr9 = True
        If (AA(0, 0).Up = "U") _
                    And (AA(0, 0).Down = "D") _
                Then
        Else
            ChkLadScr9 = False
            AA(0, 0).Code = 109
            AA(0, 0).CsrX = 0
            AA(0, 0).CsrY = 0
        End If
    End Function
    ''' <summary>
    ''' Line cells and empty cells in every column, including column 6, must have an empty Addr.
    ''' </summary>
    Private Function ChkLadScr10(AA(,) As uRealLadCell) As Boolean
        ChkLadScr10 = True
        For Cnt1 As Integer = 0 To 6
            For Cnt2 As Integer = 0 To 6
                If ((AA(Cnt1, Cnt2).Sym = "L") _
                        Or (AA(Cnt1, Cnt2).Sym = "S")) _
                        And (AA(Cnt1, Cnt2).Addr <> "") _
                            Then
                    ChkLadScr10 = False
                    AA(0, 0).Code = 111
                    AA(0, 0).CsrX = Cnt1
                    AA(0, 0).CsrY = Cnt2
                End If
            Next Cnt2
        Next Cnt1
    End Function
    ''' <summary>
    ''' Unlike checks 1 to 10, this one exits on the first failure, so the cursor marks the first
    ''' bad contact in column-major order. Everything after the prefix letter is passed to the test,
    ''' whereas ChkLadScr12 passes exactly three characters.
    ''' </summary>
    Private Function ChkLadScr11(AA(,) As uRealLadCell) As Boolean
        ChkLadScr11 = True
        For Cnt1 As Integer = 0 To 6
            For Cnt2 As Integer = 0 To 6
                If (AA(Cnt1, Cnt2).Sym = "A") _
                        Or (AA(Cnt1, Cnt2).Sym = "B") _
                        Then
                    With AA(Cnt1, Cnt2)
                        Select Case True
                            ' A contact passes with an "M" prefix and a tail accepted by
                            ' TestHex3Chars7FF, or with an "S", "T" or "C" prefix and a tail
                            ' accepted by TestHex3Chars07F.
                            Case ((Mid(.Addr, 1, 1) = "M") _
                                    And (TestHex3Chars7FF(Mid(.Addr, 2)))) _
                                OrElse (((Mid(.Addr, 1, 1) = "S") _
                                    Or (Mid(.Addr, 1, 1) = "T") _
                                    Or (Mid(.Addr, 1, 1) = "C")) _
                                    And (TestHex3Chars07F(Mid(.Addr, 2))))
                            Case Else
                                ChkLadScr11 = False
                                AA(0, 0).Code = 112
                                AA(0, 0).CsrX = Cnt1
                                AA(0, 0).CsrY = Cnt2
                                Exit Function
                        End Select
                    End With
                End If
            Next Cnt2
        Next Cnt1
    End Function
    ''' <summary>
    ''' Validates each output cell's Addr against a fixed set of forms and exits on the first
    ''' failure. In most forms only the named positions are tested. For example, an "M" address
    ''' sends characters 2 to 4 to TestHex3Chars7FF, and nothing after position 4 is looked at. For
    ''' "[MCS]", "[MCR]" and "[END]" only the first five characters are compared.
    ''' </summary>
    Private Function ChkLadScr12(AA(,) As uRealLadCell) As Boolean
        ChkLadScr12 = True
        For Cnt1 As Integer = 0 To 6
            For Cnt2 As Integer = 0 To 6
                If (AA(Cnt1, Cnt2).Sym = "C") Then
                    With AA(Cnt1, Cnt2)
                        Select Case True
                            ' The T and C form also needs a single space at position 5 and a tail
                            ' from position 6 accepted by TestDec5Chars65535. The "[CLR] C" form
                            ' checks three characters from position 8, as do the "[SET] " and
                            ' "[RES] " forms after their "M" or "S" at position 7.
                            Case ((Mid(.Addr, 1, 1) = "M") _
                                        And (TestHex3Chars7FF(Mid(.Addr, 2, 3)))) _
                                    OrElse ((Mid(.Addr, 1, 1) = "S") _
                                        And (TestHex3Chars07F(Mid(.Addr, 2, 3)))) _
                                    OrElse (((Mid(.Addr, 1, 1) = "T") _
                                        Or (Mid(.Addr, 1, 1) = "C")) _
                                        And (TestHex3Chars07F(Mid(.Addr, 2, 3))) _
                                        And (Mid(.Addr, 5, 1) = Space(1)) _
                                        And (TestDec5Chars65535(Mid(.Addr, 6)))) _
                                    OrElse ((Mid(.Addr, 1, 7) = "[CLR] C") _
                                        And (TestHex3Chars07F(Mid(.Addr, 8, 3)))) _
                                    OrElse (((Mid(.Addr, 1, 6) = "[SET] ") _
                                        Or (Mid(.Addr, 1, 6) = "[RES] ")) _
                                        And (Mid(.Addr, 7, 1) = "M") _
                                        And (TestHex3Chars7FF(Mid(.Addr, 8, 3)))) _
                                    OrElse (((Mid(.Addr, 1, 6) = "[SET] ") _
                                        Or (Mid(.Addr, 1, 6) = "[RES] ")) _
                                        And (Mid(.Addr, 7, 1) = "S") _
                                        And (TestHex3Chars07F(Mid(.Addr, 8, 3)))) _
                                    OrElse ((Mid(.Addr, 1, 5) = "[MCS]") _
                                        Or (Mid(.Addr, 1, 5) = "[MCR]") _
                                        Or (Mid(.Addr, 1, 5) = "[END]")) _
                                    OrElse ((Mid(.Addr, 1, 4) = "S20 ") _
                                        And (Mid(.Addr, 5, 1) = "M") _
                                        And (TestHex3Chars7FF(Mid(.Addr, 6, 3)))) _
                                    OrElse ((Mid(.Addr, 1, 4) = "S30 ") _
                                        And (Mid(.Addr, 5, 1) = "W") _
                                        And (TestHex3Chars7FF(Mid(.Addr, 6, 3)))) _
                                    OrElse ((Mid(.Addr, 1, 4) = "S31 ") _
                                        And (TestDecHex5Chars65535(Mid(.Addr, 5)))) _
                                    OrElse ((Mid(.Addr, 1, 4) = "S32 ") _
                                        And (Mid(.Addr, 5, 1) = "W") _
                                        And (TestHex3Chars7FF(Mid(.Addr, 6, 3)))) _
                                    OrElse ((Mid(.Addr, 1, 4) = "S33 ") _
                                        And (TestDecHex5Chars65535(Mid(.Addr, 5)))) _
                                    OrElse ((Mid(.Addr, 1, 4) = "S34 ") _
                                        And (Mid(.Addr, 5, 1) = "W") _
                                        And (TestHex3Chars7FF(Mid(.Addr, 6, 3)))) _
                                    OrElse ((Mid(.Addr, 1, 4) = "S35 ") _
                                        And (Mid(.Addr, 5, 1) = "W") _
                                        And (TestHex3Chars7FF(Mid(.Addr, 6, 3))))
                            Case Else
                                ChkLadScr12 = False
                                AA(0, 0).Code = 113
                                AA(0, 0).CsrX = Cnt1
                                AA(0, 0).CsrY = Cnt2
                                Exit Function
                        End Select
                    End With
                End If
            Next Cnt2
        Next Cnt1
    End Function
    ''' <summary>
    ''' Moves a contact one cell left past a plain line when the contact has no vertical links and
    ''' links both ways. Example: (0,0) L with (1,0) A "M001" becomes (0,0) A "M001" and (1,0) L
    ''' with empty Addr. Only Sym and Addr swap; the link fields stay where they are. Cnt1 stops at
    ''' 4, so column 5 is the furthest the contact can come from and outputs never move. Within one
    ''' scan a contact advances only one step, so the caller's loop repeats it.
    ''' </summary>
    Private Function NrmLadScr1(AA(,) As uRealLadCell) As Boolean
        NrmLadScr1 = False
        For Cnt1 As Integer = 0 To 4
            For Cnt2 As Integer = 0 To 6
                If (AA(Cnt1, Cnt2).Sym = "L") _
                        And (AA(Cnt1, Cnt2).Right = "R") _
                        And ((AA(Cnt1 + 1, Cnt2).Sym = "A") _
                            Or (AA(Cnt1 + 1, Cnt2).Sym = "B")) _
                        And (AA(Cnt1 + 1, Cnt2).Up = "N") _
                        And (AA(Cnt1 + 1, Cnt2).Down = "N") _
                        And (AA(Cnt1 + 1, Cnt2).Left = "L") _
                        And (AA(Cnt1 + 1, Cnt2).Right = "R") _
                    Then
                    AA(Cnt1, Cnt2).Sym = AA(Cnt1 + 1, Cnt2).Sym
                    AA(Cnt1 + 1, Cnt2).Sym = "L"
                    AA(Cnt1, Cnt2).Addr = AA(Cnt1 + 1, Cnt2).Addr
                    AA(Cnt1 + 1, Cnt2).Addr = ""
                    NrmLadScr1 = True
                Else
                End If
            Next Cnt2
        Next Cnt1
    End Function
    ''' <summary>
    ''' Only columns 1 to 6 are scanned, so links in column 0 are left alone. Returns True if any
    ''' link was removed.
    ''' </summary>
    Private Function NrmLadScr2(AA(,) As uRealLadCell) As Boolean
        NrmLadScr2 = False
        For Cnt1 As Integer = 1 To 6
            For Cnt2 As Integer = 0 To 5
                ' A vertical link whose lower or upper end touches nothing else leads nowhere and
                ' is removed at both ends.
                If (AA(Cnt1, Cnt2).Down = "D") _
                        And (AA(Cnt1, Cnt2 + 1).Up = "U") _
                        And (((AA(Cnt1, Cnt2 + 1).Sym = "S") _
                            And (AA(Cnt1, Cnt2 + 1).Left = "N") _
                            And (AA(Cnt1, Cnt2 + 1).Down = "N")) _
                        Or ((AA(Cnt1, Cnt2).Sym = "S") _
                            And (AA(Cnt1, Cnt2).Left = "N") _
                            And (AA(Cnt1, Cnt2).Up = "N"))) _
                    Then
                    ' Both ends are cleared together, so ChkLadScr8's matching rule still holds
                    ' when CC is re-checked.
                    AA(Cnt1, Cnt2).Down = "N"
                    AA(Cnt1, Cnt2 + 1).Up = "N"
                    NrmLadScr2 = True
                End If
            Next Cnt2
        Next Cnt1
    End Function
    ''' <summary>
    ''' Example: L at (2,0) and at (2,1), with (3,0) Down "D", (3,1) Up "U" and (3,1) Down "N".
    ''' Afterwards (2,0) links down, (2,1) is an empty S with Right "N", and (3,1).Left is "N". The
    ''' Down "N" test requires the join to end at row Cnt2 + 1, so no lower branch shares it.
    ''' </summary>
    Private Function NrmLadScr3(AA(,) As uRealLadCell) As Boolean
        NrmLadScr3 = False
        For Cnt1 As Integer = 0 To 5
            For Cnt2 As Integer = 0 To 5
                ' Two parallel lines that meet at the next column are folded into one link at
                ' their own column; the lower line is cleared. The link left at Cnt1 + 1 is
                ' removed by NrmLadScr2.
                If (AA(Cnt1, Cnt2).Sym = "L") _
                        And (AA(Cnt1, Cnt2 + 1).Sym = "L") _
                        And (AA(Cnt1 + 1, Cnt2).Down = "D") _
                        And (AA(Cnt1 + 1, Cnt2 + 1).Up = "U") _
                        And (AA(Cnt1 + 1, Cnt2 + 1).Down = "N") _
                    Then
                    AA(Cnt1, Cnt2).Down = "D"
                    AA(Cnt1, Cnt2 + 1).Up = "U"
                    AA(Cnt1, Cnt2 + 1).Sym = "S"
                    AA(Cnt1, Cnt2 + 1).Right = "N"
                    AA(Cnt1, Cnt2 + 1).Addr = ""
                    AA(Cnt1 + 1, Cnt2 + 1).Left = "N"
                    NrmLadScr3 = True
                End If
            Next Cnt2
        Next Cnt1
    End Function
    ''' <summary>
    ''' Scans columns 0 to 5 and returns True if any line was cut back. Example: L at (4,2) into an
    ''' empty (5,2) with no vertical links makes (4,2) an empty S and clears (5,2).Left. Repeated
    ''' passes retract a dead line one cell at a time from its right end.
    ''' </summary>
    Private Function NrmLadScr4(AA(,) As uRealLadCell) As Boolean
        NrmLadScr4 = False
        For Cnt1 As Integer = 0 To 5
            For Cnt2 As Integer = 0 To 6
                ' A line into an empty cell with no vertical link leads nowhere and is removed.
                ' Row 0's line into the coil column stays, so a rung without a coil still
                ' reports 123.
                If Not ((Cnt1 = 5) And (Cnt2 = 0)) _
                        And (AA(Cnt1, Cnt2).Sym = "L") _
                        And (AA(Cnt1 + 1, Cnt2).Sym = "S") _
                        And (AA(Cnt1 + 1, Cnt2).Up = "N") _
                        And (AA(Cnt1 + 1, Cnt2).Down = "N") _
                    Then
                    AA(Cnt1, Cnt2).Sym = "S"
                    AA(Cnt1, Cnt2).Right = "N"
                    AA(Cnt1 + 1, Cnt2).Left = "N"
                    NrmLadScr4 = True
                End If
            Next Cnt2
        Next Cnt1
    End Function
    ''' <summary>
    ''' Replaces the Addr of all 49 cells with XTrim's result. It runs only on AA, before the copy,
    ''' so CC inherits the trimmed text.
    ''' </summary>
    Private Sub IONrmLadScr1(AA(,) As uRealLadCell)
        For n As Integer = 0 To 6
            For m As Integer = 0 To 6
                AA(n, m).Addr = XTrim(AA(n, m).Addr)
            Next m
        Next n
    End Sub
    ''' <summary>
    ''' Folds two adjacent contacts in a row into the left cell when the right one has no vertical
    ''' links and links both ways. The left cell keeps its Sym, and its own address gets no opcode
    ''' here. That opcode is supplied later by whichever cell absorbs it, or by MinLadScrToIL at
    ''' (0,0).
    ''' </summary>
    Private Function ShrLadScr1(AA(,) As uRealLadCell) As Boolean
        ShrLadScr1 = False
        For Cnt1 As Integer = 0 To 4
            For Cnt2 As Integer = 0 To 6
                If ((AA(Cnt1, Cnt2).Sym = "A") _
                            Or (AA(Cnt1, Cnt2).Sym = "B")) _
                        And (AA(Cnt1, Cnt2).Right = "R") _
                        And ((AA(Cnt1 + 1, Cnt2).Sym = "A") _
                            Or (AA(Cnt1 + 1, Cnt2).Sym = "B")) _
                        And (AA(Cnt1 + 1, Cnt2).Up = "N") _
                        And (AA(Cnt1 + 1, Cnt2).Down = "N") _
                        And (AA(Cnt1 + 1, Cnt2).Left = "L") _
                        And (AA(Cnt1 + 1, Cnt2).Right = "R") _
                    Then
                    ' A gives LD and B gives LDNOT. Example: "M001" followed by B "M002" gives
                    ' "M001/LDNOT M002/ANDSTACK".
                    If (AA(Cnt1 + 1, Cnt2).Sym = "A") Then
                        AA(Cnt1, Cnt2).Addr = AA(Cnt1, Cnt2).Addr _
                            & "/LD " _
                            & AA(Cnt1 + 1, Cnt2).Addr _
                            & "/ANDSTACK"
                    Else
                        AA(Cnt1, Cnt2).Addr = AA(Cnt1, Cnt2).Addr _
                            & "/LDNOT " _
                            & AA(Cnt1 + 1, Cnt2).Addr _
                            & "/ANDSTACK"
                    End If
                    ' The right cell becomes a plain line with no Addr, which keeps ChkLadScr10's
                    ' rule and lets NrmLadScr1 pull the next contact left against the merged cell.
                    AA(Cnt1 + 1, Cnt2).Sym = "L"
                    AA(Cnt1 + 1, Cnt2).Addr = ""
                    ShrLadScr1 = True
                Else
                End If
            Next Cnt2
        Next Cnt1
    End Function
    ''' <summary>
    ''' Scans columns 0 to 5 and rows 0 to 5. The (Cnt1 = 0) term lets a lower contact in column 0
    ''' keep its own downward link. In other columns the lower contact must not link further down.
    ''' </summary>
    Private Function ShrLadScr2(AA(,) As uRealLadCell) As Boolean
        ShrLadScr2 = False
        For Cnt1 As Integer = 0 To 5
            For Cnt2 As Integer = 0 To 5
                ' Two parallel contacts linked on both edges, with no further branch below, are
                ' folded into the upper cell's Addr. Example: upper A "M001", lower A "M010" gives
                ' "M001/LD M010/ORSTACK", and the lower cell is cleared.
                If ((AA(Cnt1, Cnt2).Sym = "A") _
                            Or (AA(Cnt1, Cnt2).Sym = "B")) _
                        And ((AA(Cnt1, Cnt2 + 1).Sym = "A") _
                            Or (AA(Cnt1, Cnt2 + 1).Sym = "B")) _
                        And (AA(Cnt1, Cnt2).Down = "D") _
                        And (AA(Cnt1, Cnt2 + 1).Up = "U") _
                        And (AA(Cnt1 + 1, Cnt2).Down = "D") _
                        And (AA(Cnt1 + 1, Cnt2 + 1).Up = "U") _
                        And (AA(Cnt1 + 1, Cnt2 + 1).Down = "N") _
                        And ((Cnt1 = 0) Or (AA(Cnt1, Cnt2 + 1).Down = "N")) _
                    Then
                    ' The lower contact's Sym decides between LD and LDNOT, just as in ShrLadScr1.
                    If (AA(Cnt1, Cnt2 + 1).Sym = "A") Then
                        AA(Cnt1, Cnt2).Addr = AA(Cnt1, Cnt2).Addr _
                            & "/LD " _
                            & AA(Cnt1, Cnt2 + 1).Addr _
                            & "/ORSTACK"
                    Else
                        AA(Cnt1, Cnt2).Addr = AA(Cnt1, Cnt2).Addr _
                            & "/LDNOT " _
                            & AA(Cnt1, Cnt2 + 1).Addr _
                            & "/ORSTACK"
                    End If
                    ' The lower contact becomes an empty cell with no right link, and the next
                    ' column's lower cell stops linking left into it.
                    AA(Cnt1, Cnt2 + 1).Sym = "S"
                    AA(Cnt1, Cnt2 + 1).Right = "N"
                    AA(Cnt1, Cnt2 + 1).Addr = ""
                    AA(Cnt1 + 1, Cnt2 + 1).Left = "N"
                    ShrLadScr2 = True
                End If
            Next Cnt2
        Next Cnt1
    End Function
    ''' <summary>
    ''' Accepts only a fully reduced rung. Columns 0 to 5 must be empty S in rows 1 to 6, with no
    ''' links or Addr in columns 1 to 5, and row 0 must be lines from column 1 to 5. That leaves
    ''' cell (0,0) holding the whole condition and column 6 holding the outputs. It then builds the
    ''' slash-joined program in AA(0,0).Addr and splits it into BB.
    ''' </summary>
    Private Function MinLadScrToIL(AA(,) As uRealLadCell, BB() As uILLine) As Boolean
        MinLadScrToIL = False
        For Cnt1 As Integer = 0 To 5
            For Cnt2 As Integer = 1 To 6
                If (AA(Cnt1, Cnt2).Sym <> "S") Then
                    AA(0, 0).Code = 121
                    Exit Function
                End If
            Next Cnt2
        Next Cnt1
        ' Column 0 rows 1 to 6 were checked above only for being S; their links are not tested
        ' here.
        For Cnt1 As Integer = 1 To 5
            For Cnt2 As Integer = 1 To 6
                If (AA(Cnt1, Cnt2).Up <> "N") _
                        Or (AA(Cnt1, Cnt2).Down <> "N") _
                        Or (AA(Cnt1, Cnt2).Left <> "N") _
                        Or (AA(Cnt1, Cnt2).Right <> "N") _
                        Or (AA(Cnt1, Cnt2).Addr <> "") _
                            Then
                    AA(0, 0).Code = 121
                    Exit Function
                End If
            Next Cnt2
        Next Cnt1
        ' Codes 121 and 122 leave the function False without touching BB.
        For Cnt1 As Integer = 1 To 5
            If (AA(Cnt1, 0).Sym <> "L") Then
                AA(0, 0).Code = 122
                Exit Function
            End If
        Next Cnt1
        ' Code 123 falls through to the end, so the function returns False.
        If (AA(6, 0).Sym <> "C") Then
            ' 元出力またはMCS/MCR/ENDが１個必要です。
            AA(0, 0).Code = 123
        Else
            ' A contact at (0,0) supplies the first load. Example: A "M001/LD M010/ORSTACK"
            ' becomes "/LD M001/LD M010/ORSTACK".
            If (AA(0, 0).Sym = "A") Or (AA(0, 0).Sym = "B") Then
                If (AA(0, 0).Sym = "A") Then
                    AA(0, 0).Addr = "/LD " + AA(0, 0).Addr
                Else
                    AA(0, 0).Addr = "/LDNOT " + AA(0, 0).Addr
                End If
                ' This is an exact match on "[MCS]". MCS allows no other output rows: rows 1 to 6
                ' of column 6 must be empty S with no links, or code 124 is set.
                If (AA(6, 0).Addr = "[MCS]") Then
                    AA(0, 0).Addr &= "/MCS"
                    For Cnt1 As Integer = 1 To 6
                        If (AA(6, Cnt1).Sym <> "S") _
                                Or (AA(6, Cnt1).Up <> "N") _
                                Or (AA(6, Cnt1).Down <> "N") _
                                Or (AA(6, Cnt1).Left <> "N") _
                                Or (AA(6, Cnt1).Right <> "N") _
                                Then
                            AA(0, 0).Code = 124
                            Exit Function
                        End If
                    Next Cnt1
                Else
                    ' Maps the first output. An Addr starting with "M" or "S", including the S20
                    ' and S30 to S35 forms, is appended whole after "OUT". "[SET] ", "[RES] " and
                    ' "[CLR] " are stripped and give SET, RES and CLRC. Example: "[SET] M001"
                    ' appends "/SET M001". Any other output, such as "[MCR]" after a contact,
                    ' gives code 125.
                    If (Mid(AA(6, 0).Addr, 1, 1) = "M") _
                            Or (Mid(AA(6, 0).Addr, 1, 1) = "S") Then
                        AA(0, 0).Addr = AA(0, 0).Addr _
                            & "/OUT " _
                            & AA(6, 0).Addr
                    ElseIf (Mid(AA(6, 0).Addr, 1, 1) = "T") Then
                        AA(0, 0).Addr = AA(0, 0).Addr _
                            & "/OUTT " _
                            & AA(6, 0).Addr
                    ElseIf (Mid(AA(6, 0).Addr, 1, 1) = "C") Then
                        AA(0, 0).Addr = AA(0, 0).Addr _
                            & "/OUTC " _
                            & AA(6, 0).Addr
                    ElseIf (Mid(AA(6, 0).Addr, 1, 6) = "[SET] ") Then
                        AA(0, 0).Addr = AA(0, 0).Addr _
                            & "/SET " _
                            & Mid(AA(6, 0).Addr, 7)
                    ElseIf (Mid(AA(6, 0).Addr, 1, 6) = "[RES] ") Then
                        AA(0, 0).Addr = AA(0, 0).Addr _
                            & "/RES " _
                            & Mid(AA(6, 0).Addr, 7)
                    ElseIf (Mid(AA(6, 0).Addr, 1, 6) = "[CLR] ") Then
                        AA(0, 0).Addr = AA(0, 0).Addr _
                            & "/CLRC " _
                            & Mid(AA(6, 0).Addr, 7)
                    Else
                        AA(0, 0).Code = 125
                        Exit Function
                    End If
                    ' An extra output row counts only when the row above links down into it, it
                    ' links up, has no left link and has Right "R". A bare empty row is skipped,
                    ' and any other combination gives code 127.
                    For Cnt1 As Integer = 1 To 6
                        If (AA(6, Cnt1 - 1).Down = "D") _
                                And (AA(6, Cnt1).Up = "U") _
                                And (AA(6, Cnt1).Left = "N") _
                                And (AA(6, Cnt1).Right = "R") _
                                Then
                            ' Uses the same output mapping as row 0; an unknown form gives code
                            ' 126.
                            If (Mid(AA(6, Cnt1).Addr, 1, 1) = "M") _
                                    Or (Mid(AA(6, Cnt1).Addr, 1, 1) = "S") _
                                    Then
                                AA(0, 0).Addr = AA(0, 0).Addr _
                                    & "/OUT " _
                                    & AA(6, Cnt1).Addr
                            ElseIf (Mid(AA(6, Cnt1).Addr, 1, 1) = "T") Then
                                AA(0, 0).Addr = AA(0, 0).Addr _
                                    & "/OUTT " _
                                    & AA(6, Cnt1).Addr
                            ElseIf (Mid(AA(6, Cnt1).Addr, 1, 1) = "C") Then
                                AA(0, 0).Addr = AA(0, 0).Addr _
                                    & "/OUTC " _
                                    & AA(6, Cnt1).Addr
                            ElseIf (Mid(AA(6, Cnt1).Addr, 1, 6) = "[SET] ") Then
                                AA(0, 0).Addr = AA(0, 0).Addr _
                                    & "/SET " _
                                    & Mid(AA(6, Cnt1).Addr, 7)
                            ElseIf (Mid(AA(6, Cnt1).Addr, 1, 6) = "[RES] ") Then
                                AA(0, 0).Addr = AA(0, 0).Addr _
                                    & "/RES " _
                                    & Mid(AA(6, Cnt1).Addr, 7)
                            ElseIf (Mid(AA(6, Cnt1).Addr, 1, 6) = "[CLR] ") Then
                                AA(0, 0).Addr = AA(0, 0).Addr _
                                    & "/CLRC " _
                                    & Mid(AA(6, Cnt1).Addr, 7)
                            Else
                                AA(0, 0).Code = 126
                                Exit Function
                            End If
                        ElseIf (AA(6, Cnt1 - 1).Down = "N") _
                                And (AA(6, Cnt1).Up = "N") _
                                And (AA(6, Cnt1).Left = "N") _
                                And (AA(6, Cnt1).Right = "N") _
                                And (AA(6, Cnt1).Sym = "S") _
                                Then
                        Else
                            AA(0, 0).Code = 127
                            Exit Function
                        End If
                    Next Cnt1
                End If
            ElseIf (AA(0, 0).Sym = "L") Then
                ' When (0,0) is a plain line, only an exact "[MCR]" or "[END]" output is accepted,
                ' and the line must have no Addr. Because Addr is empty, the result is just "/MCR"
                ' or "/END"; anything else gives code 128.
                If (AA(0, 0).Addr <> "") Then
                    AA(0, 0).Code = 128
                    Exit Function
                End If
                If (AA(6, 0).Addr = "[MCR]") Then
                    AA(0, 0).Addr &= "/MCR"
                ElseIf (AA(6, 0).Addr = "[END]") Then
                    AA(0, 0).Addr &= "/END"
                Else
                    AA(0, 0).Code = 128
                    Exit Function
                End If
                ' The other cells of the output column must be S, or code 129 is set; their links
                ' are not tested here.
                For Cnt1 As Integer = 1 To 6
                    If (AA(6, Cnt1).Sym <> "S") Then
                        AA(0, 0).Code = 129
                        Exit Function
                    End If
                Next Cnt1
            Else
                ' An empty cell at (0,0) has no condition to load, so code 120 is set.
                AA(0, 0).Code = 120
                Exit Function
            End If
            If (Mid(AA(0, 0).Addr, 1, 1) <> "/") Then
                AA(0, 0).Code = 1
            Else
                ' Splits Addr at each "/" into BB(n).IL, and BB(0).Last counts the lines, although
                ' element 0 also holds the first line. Scanning starts at position 2 with ptr at
                ' 1, so the leading slash makes no empty line. Example: "/LD M001/OUT M010" gives
                ' "LD M001" and "OUT M010", with Last 2. BB must already have room for every
                ' segment.
                BB(0).Last = 0
                Dim ptr As Integer = 1
                For Cnt1 As Integer = 2 To Len(AA(0, 0).Addr)
                    If (Mid(AA(0, 0).Addr, Cnt1, 1) = "/") Then
                        ' Takes the text strictly between the previous slash at ptr and this one
                        ' at Cnt1.
                        BB(BB(0).Last).IL = Mid(AA(0, 0).Addr, ptr + 1, Cnt1 - ptr - 1)
                        BB(0).Last += 1
                        ptr = Cnt1
                    End If
                Next Cnt1
                ' The text after the last slash becomes the final line.
                BB(BB(0).Last).IL = Mid(AA(0, 0).Addr, ptr + 1)
                BB(0).Last += 1
                ' Code 0 marks success and replaces any code left from earlier checks.
                AA(0, 0).Code = 0
                MinLadScrToIL = True
            End If
        End If
    End Function
    ''' <summary>
    ''' Finds an LD or LDNOT whose following lines are only AND or ANDNOT up to an ANDSTACK. It
    ''' turns the load into AND or ANDNOT, taking the operand from Read2ndWord, and deletes the
    ''' ANDSTACK. Example: "LD M001", "LDNOT M002", "ANDSTACK", "OUT M010" becomes "LD M001",
    ''' "ANDNOT M002", "OUT M010", with Last going from 4 to 3. It exits after one fold, so the
    ''' caller's loop rescans with the new Last.
    ''' </summary>
    Private Function OptILScr1(BB() As uILLine) As Boolean
        OptILScr1 = False
        For Cnt1 As Integer = 0 To BB(0).Last - 2
            If (Read1stWord(BB(Cnt1).IL) = "LD") _
                Or (Read1stWord(BB(Cnt1).IL) = "LDNOT") _
                Then
                Dim Cnt2 As Integer = Cnt1 + 1
                ' The search never goes past index Last - 2, so the final line is never taken as
                ' the closing ANDSTACK.
                While ((Read1stWord(BB(Cnt2).IL) = "AND") _
                        Or (Read1stWord(BB(Cnt2).IL) = "ANDNOT")) _
                        And (Cnt2 < BB(0).Last - 2)
                    Cnt2 += 1
                End While
                If (Read1stWord(BB(Cnt2).IL) = "ANDSTACK") Then
                    Select Case Read1stWord(BB(Cnt1).IL)
                        Case "LD"
                            BB(Cnt1).IL = "AND " _
                                & Read2ndWord(BB(Cnt1).IL)
                        Case "LDNOT"
                            BB(Cnt1).IL = "ANDNOT " _
                                & Read2ndWord(BB(Cnt1).IL)
                    End Select
                    ' The stack line is removed by shifting every later line up one slot. The
                    ' freed last slot is then blanked and the count reduced.
                    BB(Cnt2).IL = ""
                    For Cnt3 As Integer = Cnt2 To BB(0).Last - 2
                        BB(Cnt3).IL = BB(Cnt3 + 1).IL
                    Next Cnt3
                    BB(BB(0).Last - 1).IL = ""
                    BB(0).Last -= 1
                    OptILScr1 = True
                    Exit Function
                End If
            End If
        Next Cnt1
    End Function
    ''' <summary>
    ''' Same rewrite as OptILScr1 for OR chains closed by ORSTACK. Example: "LD M001", "LD M010",
    ''' "ORSTACK", "OUT M020" becomes "LD M001", "OR M010", "OUT M020".
    ''' </summary>
    Private Function OptILScr2(BB() As uILLine) As Boolean
        OptILScr2 = False
        For Cnt1 As Integer = 0 To BB(0).Last - 2
            If (Read1stWord(BB(Cnt1).IL) = "LD") _
                Or (Read1stWord(BB(Cnt1).IL) = "LDNOT") _
                Then
                Dim Cnt2 As Integer = Cnt1 + 1
                ' As in OptILScr1, the search stops at index Last - 2.
                While ((Read1stWord(BB(Cnt2).IL) = "OR") _
                        Or (Read1stWord(BB(Cnt2).IL) = "ORNOT")) _
                        And (Cnt2 < BB(0).Last - 2)
                    Cnt2 += 1
                End While
                If (Read1stWord(BB(Cnt2).IL) = "ORSTACK") Then
                    Select Case Read1stWord(BB(Cnt1).IL)
                        Case "LD"
                            BB(Cnt1).IL = "OR " _
                                & Read2ndWord(BB(Cnt1).IL)
                        Case "LDNOT"
                            BB(Cnt1).IL = "ORNOT " _
                                & Read2ndWord(BB(Cnt1).IL)
                    End Select
                    ' Deletes the ORSTACK by shifting later lines up, then blanks the last slot
                    ' and lowers the count.
                    BB(Cnt2).IL = ""
                    For Cnt3 As Integer = Cnt2 To BB(0).Last - 2
                        BB(Cnt3).IL = BB(Cnt3 + 1).IL
                    Next Cnt3
                    BB(BB(0).Last - 1).IL = ""
                    BB(0).Last -= 1
                    OptILScr2 = True
                    Exit Function
                End If
            End If
        Next Cnt1
    End Function
End Module
