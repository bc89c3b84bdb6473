''' <summary>
''' Simulates a scan of a small bit-logic controller program held as text lines in gSimILPrg, with
''' bits, timers, counters and 16-bit words kept in module arrays. Operands are a one-letter area
''' prefix followed by a hex index, so "M01A" selects mM(26). InitPlc must run before the first
''' ExecPlc, because it sets the startup flags S01E and S01F and zeroes the timer, counter and edge
''' state. Each ExecPlc call then runs the whole program once, combining bits through the mRG result
''' register and the eight-level uStack. Writing OUT to S020 or S030 through S03F also fires word
''' operations on the GRA and GRB registers.
''' </summary>
Module stdSim
    ''' <summary>
    ''' Eight saved rung results with Bit0 on top; a push drops Bit7 and a pop fills Bit7 with
    ''' False.
    ''' </summary>
    Public Structure uStack
        Dim Bit0 As Boolean
        Dim Bit1 As Boolean
        Dim Bit2 As Boolean
        Dim Bit3 As Boolean
        Dim Bit4 As Boolean
        Dim Bit5 As Boolean
        Dim Bit6 As Boolean
        Dim Bit7 As Boolean
    End Structure
    ''' <summary>
    ''' Each limit is the highest index, so an area sized 2047 holds 2048 entries.
    ''' </summary>
    Public Const gMaxM% = 2047
    Public Const gMaxS% = 127
    Public Const gMaxT% = 127
    Public Const gMaxC% = 127
    Dim mM(gMaxM) As Boolean, mS(gMaxS) As Boolean, mT(gMaxT) As Boolean, mC(gMaxC) As Boolean
    ''' <summary>
    ''' Current counts for timers and counters, capped at 65535 by OUTT and OUTC.
    ''' </summary>
    Dim mTK(gMaxT) As Long, mCK(gMaxC) As Long
    ''' <summary>
    ''' mCL holds each counter's clear request from CLRC, and mCF holds the counter rung state from
    ''' the previous scan, which OUTC uses to count rising edges.
    ''' </summary>
    Dim mCL(gMaxC) As Boolean, mCF(gMaxC) As Boolean
    Public Const gMaxW% = 2047
    Dim mW(gMaxW) As UShort
    Public gSimILPrg(gMaxILPrg) As String, gSimLastILPrg%
    ''' <summary>
    ''' mRG is the running rung result, and mMC is the master-control gate that every output ANDs
    ''' with mRG.
    ''' </summary>
    Dim mRG As Boolean
    Dim mSTK As uStack
    Dim mMC As Boolean
    ''' <summary>
    ''' Previous and current S020 state per target index, used to turn S020 into a one-scan pulse on
    ''' mM.
    ''' </summary>
    Dim mS20Old(gMaxW + 1) As Boolean, mS20New(gMaxW + 1) As Boolean
    Dim mGRA As UShort, mGRB As UShort, mTmp As UShort
    ''' <summary>
    ''' Long copies let ADD, SUB, NEG and MUL compute outside 16 bits, then mask back to 0..65535.
    ''' </summary>
    Dim mGRA64 As Long, mGRB64 As Long
    ''' <summary>
    ''' S000 from the previous and current scan, so timers tick on every change of S000, rising or
    ''' falling.
    ''' </summary>
    Dim mS0Old As Boolean, mS0New As Boolean
    ''' <summary>
    ''' Scan counters that END wraps at 10, 100, 1000 and 10000 to toggle S011 through S014.
    ''' </summary>
    Dim mCnt10%, mCnt100%, mCnt1000%, mCnt10000%

    ''' <summary>
    ''' Returns the top entry and shifts the rest up one place.
    ''' </summary>
    Private Function PopStk() As Boolean
        PopStk = mSTK.Bit0
        mSTK.Bit0 = mSTK.Bit1
        mSTK.Bit1 = mSTK.Bit2
        mSTK.Bit2 = mSTK.Bit3
        mSTK.Bit3 = mSTK.Bit4
        mSTK.Bit4 = mSTK.Bit5
        mSTK.Bit5 = mSTK.Bit6
        mSTK.Bit6 = mSTK.Bit7
        mSTK.Bit7 = False
    End Function

    ''' <summary>
    ''' Saves the current mRG on top before LD or LDNOT replaces it.
    ''' </summary>
    Private Sub PushSTK()
        mSTK.Bit7 = mSTK.Bit6
        mSTK.Bit6 = mSTK.Bit5
        mSTK.Bit5 = mSTK.Bit4
        mSTK.Bit4 = mSTK.Bit3
        mSTK.Bit3 = mSTK.Bit2
        mSTK.Bit2 = mSTK.Bit1
        mSTK.Bit1 = mSTK.Bit0
        mSTK.Bit0 = mRG
    End Sub

    Private Sub ClearSTK()
        mSTK.Bit0 = False
        mSTK.Bit1 = False
        mSTK.Bit2 = False
        mSTK.Bit3 = False
        mSTK.Bit4 = False
        mSTK.Bit5 = False
        mSTK.Bit6 = False
        mSTK.Bit7 = False
    End Sub

    ''' <summary>
    ''' Unknown prefixes read False; a suffix that is not hex gives Val 0, so that suffix reads
    ''' index 0.
    ''' </summary>
    Public Function ReadBit(ByVal IONO$) As Boolean
        ReadBit = False
        Select Case Mid$(IONO, 1, 1)
            Case "M" : ReadBit = mM(Val("&H" & Mid$(IONO, 2)))
            Case "S" : ReadBit = mS(Val("&H" & Mid$(IONO, 2)))
            Case "T" : ReadBit = mT(Val("&H" & Mid$(IONO, 2)))
            Case "C" : ReadBit = mC(Val("&H" & Mid$(IONO, 2)))
            Case Else : ReadBit = False
        End Select
    End Function

    ''' <summary>
    ''' Str$ puts a leading space before non-negative numbers, so W value 5 shows as " 5".
    ''' </summary>
    Public Function ReadWordForMon10(ByVal IONO$) As String
        ReadWordForMon10 = "?????"
        Select Case Mid$(IONO, 1, 1)
            Case "W" : ReadWordForMon10 = Str$(mW(Val("&H" & Mid$(IONO, 2))))
            Case Else : ReadWordForMon10 = "?????"
        End Select
    End Function

    Public Function ReadWordForMon16(ByVal IONO$) As String
        ReadWordForMon16 = "????"
        Select Case Mid$(IONO, 1, 1)
            Case "W" : ReadWordForMon16 = Hex(mW(Val("&H" & Mid$(IONO, 2))))
            Case Else : ReadWordForMon16 = "????"
        End Select
    End Function

    ''' <summary>
    ''' Ignores the prefix and takes the index from the characters after the first one.
    ''' </summary>
    Public Function ReadBitCLRC(ByVal IONO$) As Boolean
        ReadBitCLRC = mCL(Val("&H" & Mid$(IONO, 2)))
    End Function

    Public Function ReadWord(ByVal IONO$) As Long
        ReadWord = 0
        Select Case Mid$(IONO, 1, 1)
            Case "T" : ReadWord = mTK(Val("&H" & Mid$(IONO, 2)))
            Case "C" : ReadWord = mCK(Val("&H" & Mid$(IONO, 2)))
            Case "W" : ReadWord = mW(Val("&H" & Mid$(IONO, 2)))
            Case Else : ReadWord = 0
        End Select
    End Function

    ''' <summary>
    ''' A leading "$" marks hex, so "$1F" gives 31, while "20" gives decimal 20.
    ''' </summary>
    Public Function Val2(ByVal IONO$) As Long
        If Mid$(IONO, 1, 1) = "$" Then
            Val2 = Val("&H" & Mid$(IONO, 2))
        Else
            Val2 = Val(IONO)
        End If
    End Function

    ''' <summary>
    ''' Writes with prefixes other than M, S, T and C are ignored.
    ''' </summary>
    Public Sub WriteBit(ByVal IONO$, ByVal DATA As Boolean)
        Select Case Mid$(IONO, 1, 1)
            Case "M" : mM(Val("&H" & Mid$(IONO, 2))) = DATA
            Case "S" : mS(Val("&H" & Mid$(IONO, 2))) = DATA
            Case "T" : mT(Val("&H" & Mid$(IONO, 2))) = DATA
            Case "C" : mC(Val("&H" & Mid$(IONO, 2))) = DATA
        End Select
    End Sub

    Public Sub WriteWord(ByVal IONO$, ByVal DATA As Long)
        Select Case Mid$(IONO, 1, 1)
            Case "T" : mTK(Val("&H" & Mid$(IONO, 2))) = DATA
            Case "C" : mCK(Val("&H" & Mid$(IONO, 2))) = DATA
            Case "W" : mW(Val("&H" & Mid$(IONO, 2))) = DATA
        End Select
    End Sub

    ''' <summary>
    ''' Clears every area, then raises S01E and S01F.
    ''' </summary>
    Public Sub InitPlc()
        For I% = 0 To gMaxM : mM(I) = False : Next I 'M0000-2047 All OFF
        For I% = 0 To gMaxS : mS(I) = False : Next I 'S000-127 All OFF
        ' END clears S01E, so S01E reads ON only during the first scan after init.
        mS(&H1E) = True : mS(&H1F) = True 'S01E=ON S01F=ON
        For I% = 0 To gMaxT : mT(I) = False : Next I 'T000-127 All OFF
        For I% = 0 To gMaxC : mC(I) = False : Next I 'C000-127 All OFF
        For I% = 0 To gMaxT : mTK(I) = 0 : Next I 'T000-127 =0
        For I% = 0 To gMaxC : mCK(I) = 0 : Next I 'C000-127 =0
        For I% = 0 To gMaxC : mCF(I) = False : Next I 'C000-127 =OFF
        For I% = 0 To gMaxC : mCL(I) = False : Next I 'C000-127 =OFF
        mCnt10 = 0 : mCnt100 = 0 : mCnt1000 = 0 : mCnt10000 = 0
        For I% = 0 To gMaxW : mW(I) = 0 : Next I 'W000-2047 =0
        For I% = 0 To gMaxW : mS20Old(I) = False : mS20New(I) = False : Next I
        mGRA = 0 : mGRB = 0 : mTmp = 0
        mS0Old = False : mS0New = False
    End Sub

    ''' <summary>
    ''' Walks gSimILPrg from 0 to gSimLastILPrg - 1 and executes each instruction in order.
    ''' </summary>
    Public Sub ExecPlc()
        Dim mCmd As String, mOp1 As String, mOp2 As String, mIdx As Integer
        ' S000 is sampled once per scan, so every OUTT in that scan sees the same tick.
        mS0Old = mS0New : mS0New = mS(0)
        ' Each scan starts with a false result, an open master control and an empty stack.
        mRG = False : mMC = True : ClearSTK()
        For mIPs% = 0 To gSimLastILPrg - 1
            If Mid$(gSimILPrg(mIPs), 1, 1) = gILPrgCmnt Then
                mCmd = "NOP" : mOp1 = "" : mOp2 = "" : mIdx = 0
            Else
                mCmd = Read1stWord(gSimILPrg(mIPs))
                mOp1 = Read2ndWord(gSimILPrg(mIPs))
                mOp2 = Read3rdWord(gSimILPrg(mIPs))
                ' The "&H0" prefix makes an empty operand give index 0 instead of failing; "T00A"
                ' gives 10.
                mIdx = CInt("&H0" & Mid$(mOp1, 2))
            End If
            Select Case mCmd
                Case "NOP" : 'NOP
                ' LD pushes the earlier result, so a later ANDSTACK or ORSTACK can combine both
                ' branches.
                Case "LD" : PushSTK() : mRG = ReadBit(mOp1) 'LDp
                Case "LDNOT" : PushSTK() : mRG = Not ReadBit(mOp1) 'LDpNOT
                Case "AND" : mRG = mRG And ReadBit(mOp1) 'ANDp
                Case "ANDNOT" : mRG = mRG And Not ReadBit(mOp1) 'ANDpNOT
                Case "OR" : mRG = mRG Or ReadBit(mOp1) 'ORp
                Case "ORNOT" : mRG = mRG Or Not ReadBit(mOp1) 'ORpNOT
                Case "ANDSTACK" : mRG = mRG And PopStk() 'ANDSTACK
                Case "ORSTACK" : mRG = mRG Or PopStk() 'ORSTACK
                Case "OUT" : 'OUTp
                    ' OUT writes on every scan, false or true, unlike SET and RES.
                    WriteBit(mOp1, mRG And mMC)
                    Select Case mOp1
                        ' The S020 bit just written is compared with its state last time for the
                        ' index in mOp2, and M at that index is ON only on a rising edge, for one
                        ' scan.
                        Case "S020" : mS20Old(Val("&H" & Mid$(mOp2, 2))) = mS20New(Val("&H" & Mid$(mOp2, 2)))
                            mS20New(Val("&H" & Mid$(mOp2, 2))) = mS(&H20)
                            If Not mS20Old(Val("&H" & Mid$(mOp2, 2))) And mS20New(Val("&H" & Mid$(mOp2, 2))) Then
                                mM(Val("&H" & Mid$(mOp2, 2))) = True
                            Else
                                mM(Val("&H" & Mid$(mOp2, 2))) = False
                            End If
                        ' The S03x bit just written decides whether the operation runs; mOp2 names
                        ' the source or target word, as in "OUT S030 W005" loading W005 into GRA.
                        Case "S030" : If mS(&H30) Then mGRA = ReadWord(mOp2) 'LD
                        Case "S031" : If mS(&H31) Then mGRA = Val2(mOp2) 'LDI
                        Case "S032" : If mS(&H32) Then mGRB = ReadWord(mOp2) 'LDD
                        Case "S033" : If mS(&H33) Then mGRB = Val2(mOp2) 'LDDI
                        Case "S034" : If mS(&H34) Then mW(Val("&H" & Mid$(mOp2, 2))) = mGRA
                        Case "S035" : If mS(&H35) Then mW(Val("&H" & Mid$(mOp2, 2))) = mGRB
                        Case "S036" : If mS(&H36) Then 'ADD
                                ' Masking wraps the sum, so 65535 + 1 gives 0.
                                mGRA64 = mGRA : mGRB64 = mGRB : mGRA64 = mGRA64 + mGRB64 : mGRA = mGRA64 And 65535
                            End If
                        Case "S037" : If mS(&H37) Then 'SUB
                                ' A negative difference wraps, so 0 - 1 gives 65535.
                                mGRA64 = mGRA : mGRB64 = mGRB : mGRA64 = mGRA64 - mGRB64 : mGRA = mGRA64 And 65535
                            End If
                        Case "S038" : If mS(&H38) Then mGRA = mGRA And mGRB 'AND
                        Case "S039" : If mS(&H39) Then mGRA = mGRA Or mGRB 'OR
                        Case "S03A" : If mS(&H3A) Then mGRA = Not mGRA 'INV
                        ' Exactly one of S02D (less), S02E (greater) and S02F (equal) is left ON.
                        Case "S03B" : If mS(&H3B) Then 'CMP
                                mS(&H2D) = False : mS(&H2E) = False : mS(&H2F) = False 'S02D=OFF S02E=OFF S02F=OFF
                                If mGRA < mGRB Then mS(&H2D) = True
                                If mGRA > mGRB Then mS(&H2E) = True
                                If mGRA = mGRB Then mS(&H2F) = True
                            End If
                        Case "S03C" : If mS(&H3C) Then 'XCG
                                mTmp = mGRA : mGRA = mGRB : mGRB = mTmp
                            End If
                        Case "S03D" : If mS(&H3D) Then 'NEG
                                ' Two's complement: 1 becomes 65534 after Not, then 65535 after
                                ' adding 1.
                                mGRA = Not mGRA : mGRA64 = mGRA : mGRA64 = mGRA64 + 1 : mGRA = mGRA64 And 65535
                            End If
                        Case "S03E" : If mS(&H3E) Then 'MUL
                                ' Only the low 16 bits are kept, so 300 * 300 = 90000 gives 24464.
                                mGRA64 = mGRA : mGRB64 = mGRB : mGRA64 = mGRA64 * mGRB64 : mGRA = mGRA64 And 65535
                            End If
                        Case "S03F" : If mS(&H3F) Then 'DIV
                                ' Division by zero leaves GRA unchanged and signals only through
                                ' S02F, which is the same flag CMP uses for "equal".
                                If mGRB = 0 Then
                                    mS(&H2F) = True
                                Else
                                    ' "\" truncates like the converted C, so 7 / 2 gives 3.
                                    mS(&H2F) = False : mGRA = mGRA \ mGRB
                                End If
                            End If
                    End Select
                Case "OUTT" : 'OUTT
                    If mRG And mMC Then
                        ' Counts S000 changes while the rung is true; the preset in mOp2 is read
                        ' as decimal.
                        If mS0Old Xor mS0New Then If mTK(mIdx) <> 65535 Then mTK(mIdx) = mTK(mIdx) + 1
                        If mTK(mIdx) >= Val(mOp2) Then mT(mIdx) = True Else mT(mIdx) = False
                    Else
                        ' A false rung resets the timer, so the time must pass without a break.
                        mTK(mIdx) = 0 : mT(mIdx) = False
                    End If
                Case "OUTC" : 'OUTC
                    ' A pending clear wins over counting; otherwise the count rises only when the
                    ' rung goes from false to true.
                    If mCL(mIdx) Then mCK(mIdx) = 0 Else If Not mCF(mIdx) And (mRG And mMC) Then If mCK(mIdx) <> 65535 Then mCK(mIdx) = mCK(mIdx) + 1
                    If mCK(mIdx) >= Val(mOp2) Then mC(mIdx) = True Else mC(mIdx) = False
                    ' Saves this scan's rung state for next scan's edge test.
                    mCF(mIdx) = mRG And mMC
                Case "CLRC" : 'CLRC
                    ' CLRC only stores a request; OUTC acts on it, in this scan if CLRC comes
                    ' first in the program or else in the next one.
                    mCL(mIdx) = mRG And mMC
                Case "SET" : If mRG And mMC Then WriteBit(mOp1, True) 'SETp
                Case "RES" : If mRG And mMC Then WriteBit(mOp1, False) 'RESp
                Case "MCS" : 'MCS
                    ' MCS can only narrow the gate, and one MCR reopens it fully, so blocks do not
                    ' nest.
                    mMC = mRG And mMC
                Case "MCR" : 'MCR
                    mMC = True
                Case "END" : 'END
                    ' S010 flips every scan, giving a square wave with a period of two scans.
                    mS(&H10) = Not mS(&H10)
                    mCnt10 = mCnt10 + 1 : mCnt10 = mCnt10 Mod 10
                    mCnt100 = mCnt100 + 1 : mCnt100 = mCnt100 Mod 100
                    mCnt1000 = mCnt1000 + 1 : mCnt1000 = mCnt1000 Mod 1000
                    mCnt10000 = mCnt10000 + 1 : mCnt10000 = mCnt10000 Mod 10000
                    ' S011 flips every 10th scan, so its full period is 20 scans, and S012 to S014
                    ' follow the same pattern at the larger counts.
                    If mCnt10 = 0 Then mS(&H11) = Not mS(&H11)
                    If mCnt100 = 0 Then mS(&H12) = Not mS(&H12)
                    If mCnt1000 = 0 Then mS(&H13) = Not mS(&H13)
                    If mCnt10000 = 0 Then mS(&H14) = Not mS(&H14)
                    mS(&H1E) = False : mS(&H1F) = True 'S01E=OFF S01F=ON
            End Select
        Next
    End Sub

End Module
