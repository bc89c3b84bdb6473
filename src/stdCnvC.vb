''' <summary>
''' Translates a list of instruction-list PLC statements into the text of one C function named plc,
''' one output line per ASMPRG slot, starting at index 0. The generated function dispatches on a
''' command character: 'R'/'W' read and write bit memory, 'I' clears all state, and 'S' runs one
''' scan of the translated user program. CnvILPrgToCPrg writes a fixed header, then the code for
''' each IL line, then a fixed trailer. It relies on COpr to turn operand addresses into C array
''' references. OPT chooses the variant: 1 gives a 0x80-entry bit memory, 2 adds word registers and
''' special functions, and any other value gives a 0x800-entry bit memory only.
''' </summary>
Module stdCnvC
    ''' <summary>
    ''' Returns True with LASTASMPRG set past the last written line. It returns False when an
    ''' address or command cannot be translated: LASTASMPRG is then Line for an out-of-range M
    ''' address with OPT 1, and 0 in the other failure cases. ASMPRG must be large enough for every
    ''' emitted line, since it is indexed without bounds checks.
    ''' </summary>
    Public Function CnvILPrgToCPrg(ILPRG() As String, ByRef LASTILPRG As Integer, _
                                   ASMPRG() As String, ByRef LASTASMPRG As Integer, _
                                   OPT As Integer) As Boolean
        ' Output cursor into ASMPRG; each later statement is placed after an Inc(Line) call, so
        ' slot 0 is always the banner or blank.
        Dim Line As Integer = 0

        If gCnvCdt.CnvOpt = "-NH" Then
            ASMPRG(Line) = ""

        Else
            ASMPRG(Line) = "/* (" & My.Application.Info.ProductName &
                            " " & Version() &
                            " 出力結果 - " & gCnvCdt.MPU & ") */"
        End If

        Inc(Line)
        ASMPRG(Line) = ""
        ' Only OPT 2 returns unsigned int, so the 'r' case can hand back a full word value rather
        ' than a byte.
        If OPT = 2 Then
            Inc(Line)
            ASMPRG(Line) = "unsigned int plc(unsigned char cmd,unsigned int prm1,unsigned int prm2)"
        Else
            Inc(Line)
            ASMPRG(Line) = "unsigned char plc(unsigned char cmd,unsigned int prm1,unsigned int prm2)"
        End If
        Inc(Line)
        ASMPRG(Line) = "{"
        ' OPT 1 shrinks the bit memory m to 0x80 entries, which is why M addresses above 7F are
        ' rejected further down for that option.
        If OPT = 1 Then
            Inc(Line)
            ASMPRG(Line) = "    static unsigned char m[0x80],s[0x80],t[0x80],c[0x80];"
        Else
            Inc(Line)
            ASMPRG(Line) = "    static unsigned char m[0x800],s[0x80],t[0x80],c[0x80];"
        End If
        Inc(Line)
        ASMPRG(Line) = "    static unsigned char rg,mc,stk;"
        Inc(Line)
        ASMPRG(Line) = "    static unsigned int tk[0x80],ck[0x80];"
        Inc(Line)
        ASMPRG(Line) = "    static unsigned char cf[0x80],cl[0x80];"
        Inc(Line)
        ASMPRG(Line) = "    static unsigned char s0_old,s0_new;"
        Inc(Line)
        ASMPRG(Line) = "    static unsigned int cnt_10,cnt_100,cnt_1000,cnt_10000;"
        Inc(Line)
        ASMPRG(Line) = "    unsigned int i;"
        Inc(Line)
        ASMPRG(Line) = ""
        ' Word memory w, the two word registers gra/grb and the edge-detect arrays for the S20
        ' special function exist only in the OPT 2 output.
        If OPT = 2 Then
            Inc(Line)
            ASMPRG(Line) = "    static unsigned char S20_old[0x800],S20_new[0x800];"
            Inc(Line)
            ASMPRG(Line) = "    static unsigned int w[0x800];"
            Inc(Line)
            ASMPRG(Line) = "    static unsigned int gra,grb,tmp;"
            Inc(Line)
            ASMPRG(Line) = ""
        End If
        Inc(Line)
        ASMPRG(Line) = "    switch(cmd){"

        ' 'R' returns bit 0 of m[prm1], and 'W' stores only bit 0 of prm2, so external callers see
        ' bit memory as 0/1 values.
        Inc(Line)
        ASMPRG(Line) = "    case 'R':"
        Inc(Line)
        ASMPRG(Line) = "        return(m[prm1] & 0x01);"
        Inc(Line)
        ASMPRG(Line) = "    case 'W':"
        Inc(Line)
        ASMPRG(Line) = "        m[prm1] = prm2 & 0x01;"
        Inc(Line)
        ASMPRG(Line) = "        return(0);"
        If OPT = 2 Then
            Inc(Line)
            ASMPRG(Line) = "    case 'r':"
            Inc(Line)
            ASMPRG(Line) = "        return(w[prm1]);"
            Inc(Line)
            ASMPRG(Line) = "    case 'w':"
            Inc(Line)
            ASMPRG(Line) = "        w[prm1] = prm2;"
            Inc(Line)
            ASMPRG(Line) = "        return(0);"
        End If
        Inc(Line)
        ' The 'I' case must clear m with the same bound used in its declaration above, so the OPT
        ' test here mirrors the one on the array size.
        ASMPRG(Line) = "    case 'I':"
        If OPT = 1 Then
            Inc(Line)
            ASMPRG(Line) = "        for (i = 0; i <  0x80; i++){m[i] = 0;};"
        Else
            Inc(Line)
            ASMPRG(Line) = "        for (i = 0; i < 0x800; i++){m[i] = 0;};"
        End If
        Inc(Line)
        ASMPRG(Line) = "        for (i = 0; i <  0x80; i++){s[i] = 0;};"
        Inc(Line)
        ASMPRG(Line) = "        for (i = 0; i <  0x80; i++){t[i] = 0; tk[i] = 0;};"
        Inc(Line)
        ASMPRG(Line) = "        for (i = 0; i <  0x80; i++){c[i] = 0; ck[i] = 0; cf[i] = 0; cl[i] = 0;};"
        Inc(Line)
        ' s[0x1e] is set here and cleared by the END sequence, so it reads 1 only during the first
        ' scan after 'I'; s[0x1f] is held at 1.
        ASMPRG(Line) = "        s[0x1e] = 0x01; s[0x1f] = 0x01;"
        Inc(Line)
        ASMPRG(Line) = "        cnt_10 = 0; cnt_100 = 0; cnt_1000 = 0; cnt_10000 = 0;"
        If OPT = 2 Then
            Inc(Line)
            ASMPRG(Line) = "        for (i = 0; i <  0x800; i++){w[i] = 0;};"
            Inc(Line)
            ' Starting both edge arrays at 1 means an input already high on the first scan is not
            ' reported as a rising edge.
            ASMPRG(Line) = "        for (i = 0; i <  0x800; i++){S20_old[i] = 0x01; S20_new[i] = 0x01;};"
            Inc(Line)
            ASMPRG(Line) = "        gra = 0; grb = 0;"
        End If
        Inc(Line)
        ASMPRG(Line) = "        return(0);"
        Inc(Line)
        ASMPRG(Line) = "    case 'S':"
        Inc(Line)
        ' s0_old/s0_new capture s[0] across successive 'S' calls, giving the timers their tick
        ' edge. rg is the logic accumulator, mc the master-control enable, and stk an 8-bit
        ' push-down stack of saved rg bits.
        ASMPRG(Line) = "        s0_old = s0_new; s0_new = s[0];"
        Inc(Line)
        ASMPRG(Line) = "        rg = 0x00; mc = 0x01; stk = 0x00;"
        Inc(Line)
        ASMPRG(Line) = ""
        Inc(Line)
        ASMPRG(Line) = "        /* User Program */"
        Inc(Line)
        ASMPRG(Line) = ""
        Dim I As Integer
        ' Each IL line becomes either a C comment, a blank line, or a quoted copy of the statement
        ' followed by its translation.
        For I = 0 To LASTILPRG - 1
            Dim PLCCMD As String
            Dim PLCOPR As String
            Dim PLCOP1 As String
            Dim PLCOP2 As String
            Dim PLCOP3 As String
            ' Lines beginning with the gILPrgCmnt prefix are copied into a C comment with the
            ' prefix stripped.
            If Mid(ILPRG(I), 1, Len(gILPrgCmnt)) = gILPrgCmnt Then
                Inc(Line)
                ASMPRG(Line) = "/*" & Mid(ILPRG(I), Len(gILPrgCmnt) + 1) & "*/"
            ElseIf ILPRG(I) = "" Then
                Inc(Line)
                ASMPRG(Line) = ""
            Else
                Inc(Line)
                ASMPRG(Line) = ""
                Inc(Line)
                ASMPRG(Line) = "        /* " & ILPRG(I) & " */"
                Inc(Line)
                ASMPRG(Line) = ""
                ' Operands are prepared once for every command, even those that do not use them.
                PLCCMD = Read1stWord(ILPRG(I))
                ' With OPT 1, an M operand must be at most hex 7F to fit the smaller m array. For
                ' example "M7F" gives Val("&H7F") = 127 and passes, while "M80" gives 128 and
                ' aborts the conversion. Non-M operands are not range checked.
                If OPT = 1 Then
                    If Mid(Read2ndWord(ILPRG(I)), 1, 1) <> "M" Or _
                       (Mid(Read2ndWord(ILPRG(I)), 1, 1) = "M" And Val("&H" & Mid(Read2ndWord(ILPRG(I)), 2)) <= 127) Then
                        PLCOP1 = COpr(Read2ndWord(ILPRG(I)))
                    Else
                        LASTASMPRG = Line
                        Return False
                    End If
                Else
                    PLCOP1 = COpr(Read2ndWord(ILPRG(I)))
                End If
                ' PLCOP2 is the operand's address digits with a 0x prefix, used as the
                ' timer/counter/special index. For "T05" it is "0x05".
                PLCOP2 = "0x" & Mid(Read2ndWord(ILPRG(I)), 2)
                ' Third operands prefixed by $, M or W keep only their digits as a hex literal, so
                ' "$64" becomes "0x64". Anything else, such as a decimal preset, is inserted into
                ' the C text unchanged.
                If Mid(Read3rdWord(ILPRG(I)), 1, 1) = "$" Or _
                   Mid(Read3rdWord(ILPRG(I)), 1, 1) = "M" Or _
                   Mid(Read3rdWord(ILPRG(I)), 1, 1) = "W" Then
                    PLCOP3 = "0x" & Mid(Read3rdWord(ILPRG(I)), 2)
                Else
                    PLCOP3 = Read3rdWord(ILPRG(I))
                End If
                ' PLCOPR is the operand's type letter; OUT uses it to recognise special S outputs.
                PLCOPR = Mid(Read2ndWord(ILPRG(I)), 1, 1)
                Select Case PLCCMD
                    ' LD saves the current result before loading. stk shifts left and takes rg's
                    ' bit 0, so after more than eight unpopped loads the oldest saved bits are
                    ' shifted out of the unsigned char.
                    Case "LD"
                        Inc(Line)
                        ASMPRG(Line) = "        stk = stk << 1;"
                        Inc(Line)
                        ASMPRG(Line) = "        stk = stk | (rg & 0x01);"
                        Inc(Line)
                        ASMPRG(Line) = "        rg = " & PLCOP1 & ";"
                    ' ~ inverts every bit of the byte; only bit 0 is significant, because later
                    ' uses mask with 0x01.
                    Case "LDNOT"
                        Inc(Line)
                        ASMPRG(Line) = "        stk = stk << 1;"
                        Inc(Line)
                        ASMPRG(Line) = "        stk = stk | (rg & 0x01);"
                        Inc(Line)
                        ASMPRG(Line) = "        rg = ~" & PLCOP1 & ";"
                    Case "AND"
                        Inc(Line)
                        ASMPRG(Line) = "        rg = rg & " & PLCOP1 & ";"
                    Case "ANDNOT"
                        Inc(Line)
                        ASMPRG(Line) = "        rg = rg & ~" & PLCOP1 & ";"
                    Case "OR"
                        Inc(Line)
                        ASMPRG(Line) = "        rg = rg | " & PLCOP1 & ";"
                    Case "ORNOT"
                        Inc(Line)
                        ASMPRG(Line) = "        rg = rg | ~" & PLCOP1 & ";"
                    ' ANDSTACK/ORSTACK combine rg with the most recently pushed bit, then pop it
                    ' by shifting stk right.
                    Case "ANDSTACK"
                        Inc(Line)
                        ASMPRG(Line) = "        rg = rg & (stk & 0x01);"
                        Inc(Line)
                        ASMPRG(Line) = "        stk = stk >> 1;"
                    Case "ORSTACK"
                        Inc(Line)
                        ASMPRG(Line) = "        rg = rg | (stk & 0x01);"
                        Inc(Line)
                        ASMPRG(Line) = "        stk = stk >> 1;"
                    ' The coil takes the logic result only while mc is 1, so inside a disabled MCS
                    ' block the output is forced to 0.
                    Case "OUT"
                        Inc(Line)
                        ASMPRG(Line) = "        " & PLCOP1 & " = rg & mc & 0x01;"
                        ' Without OPT 2, S outputs are limited to addresses whose text starts
                        ' "0x00" or "0x01". "S01E" passes, but "S1E" gives "0x1E" and fails. On
                        ' failure the line just written is abandoned, because LASTASMPRG is reset
                        ' to 0.
                        If PLCOPR = "S" And ((Mid(PLCOP2, 1, 4) <> "0x00" _
                                        And Mid(PLCOP2, 1, 4) <> "0x01") And (OPT <> 2)) Then
                            LASTASMPRG = 0
                            Return False
                        ElseIf PLCOPR = "S" And OPT = 2 Then
                            Select Case PLCOP2
                                ' Rising-edge detection, indexed by the third operand. m[PLCOP3]
                                ' is 1 only on the scan where s[0x020] changes from 0 to 1, and
                                ' each index keeps its own previous state.
                                Case "0x020"
                                    Inc(Line)
                                    ASMPRG(Line) = "        /* (DIF) */"
                                    Inc(Line)
                                    ASMPRG(Line) = "        S20_old[" & PLCOP3 & "] = S20_new[" & PLCOP3 & "];"
                                    Inc(Line)
                                    ASMPRG(Line) = "        S20_new[" & PLCOP3 & "] = s[0x020];"
                                    Inc(Line)
                                    ASMPRG(Line) = "        if (S20_old[" & PLCOP3 & "]==0x00 && S20_new[" & PLCOP3 & "]==0x01){m[" & PLCOP3 & "] = 0x01;}"
                                    Inc(Line)
                                    ASMPRG(Line) = "        else {m[" & PLCOP3 & "] = 0x00;};"
                                Case "0x030"
                                    Inc(Line)
                                    ASMPRG(Line) = "        /* (WLDA) */"
                                    Inc(Line)
                                    ' The word instructions below act only on the scan where their
                                    ' own s flag is 1, which the preceding OUT line has just set
                                    ' from rg & mc.
                                    ASMPRG(Line) = "        if (s[0x030] == 0x01){gra = w[" & PLCOP3 & "];};"
                                Case "0x031"
                                    Inc(Line)
                                    ASMPRG(Line) = "        /* (WLDA#) */"
                                    Inc(Line)
                                    ASMPRG(Line) = "        if (s[0x031] == 0x01){gra = " & PLCOP3 & ";};"
                                Case "0x032"
                                    Inc(Line)
                                    ASMPRG(Line) = "        /* (WLDB) */"
                                    Inc(Line)
                                    ASMPRG(Line) = "        if (s[0x032] == 0x01){grb = w[" & PLCOP3 & "];};"
                                Case "0x033"
                                    Inc(Line)
                                    ASMPRG(Line) = "        /* (WLDB#) */"
                                    Inc(Line)
                                    ASMPRG(Line) = "        if (s[0x033] == 0x01){grb = " & PLCOP3 & ";};"
                                Case "0x034"
                                    Inc(Line)
                                    ASMPRG(Line) = "        /* (WSTA) */"
                                    Inc(Line)
                                    ASMPRG(Line) = "        if (s[0x034] == 0x01){w[" & PLCOP3 & "] = gra;};"
                                Case "0x035"
                                    Inc(Line)
                                    ASMPRG(Line) = "        /* (WSTB) */"
                                    Inc(Line)
                                    ASMPRG(Line) = "        if (s[0x035] == 0x01){w[" & PLCOP3 & "] = grb;};"
                                Case "0x036"
                                    Inc(Line)
                                    ASMPRG(Line) = "        /* (WADD) */"
                                    Inc(Line)
                                    ASMPRG(Line) = "        if (s[0x036] == 0x01){gra = gra + grb;};"
                                Case "0x037"
                                    Inc(Line)
                                    ASMPRG(Line) = "        /* (WSUB) */"
                                    Inc(Line)
                                    ASMPRG(Line) = "        if (s[0x037] == 0x01){gra = gra - grb;};"
                                Case "0x038"
                                    Inc(Line)
                                    ASMPRG(Line) = "        /* (WAND) */"
                                    Inc(Line)
                                    ASMPRG(Line) = "        if (s[0x038]== 0x01){gra = gra & grb;};"
                                Case "0x039"
                                    Inc(Line)
                                    ASMPRG(Line) = "        /* (WOR) */"
                                    Inc(Line)
                                    ASMPRG(Line) = "        if (s[0x039]== 0x01){gra = gra | grb;};"
                                Case "0x03A"
                                    Inc(Line)
                                    ASMPRG(Line) = "        /* (WNOT) */"
                                    Inc(Line)
                                    ASMPRG(Line) = "        if (s[0x03a]== 0x01){gra = ~gra;};"
                                Case "0x03B"
                                    Inc(Line)
                                    ASMPRG(Line) = "        /* (WCMP) */"
                                    Inc(Line)
                                    ' Compare clears the three flags, then sets exactly one:
                                    ' s[0x2d] when gra < grb, s[0x2e] when gra > grb, s[0x2f] when
                                    ' equal.
                                    ASMPRG(Line) = "        if (s[0x03b] == 0x01){"
                                    Inc(Line)
                                    ASMPRG(Line) = "            s[0x2d]=0x00;s[0x2e]=0x00;s[0x2f]=0x00;"
                                    Inc(Line)
                                    ASMPRG(Line) = "            if(gra< grb){s[0x2d] = 0x01;};"
                                    Inc(Line)
                                    ASMPRG(Line) = "            if(gra> grb){s[0x2e] = 0x01;};"
                                    Inc(Line)
                                    ASMPRG(Line) = "            if(gra==grb){s[0x2f] = 0x01;};"
                                    Inc(Line)
                                    ASMPRG(Line) = "        };"
                                Case "0x03C"
                                    Inc(Line)
                                    ASMPRG(Line) = "        /* (WSWAP) */"
                                    Inc(Line)
                                    ASMPRG(Line) = "        if (s[0x03c]== 0x01){tmp = gra; gra = grb;grb = tmp;};"
                                Case "0x03D"
                                    Inc(Line)
                                    ASMPRG(Line) = "        /* (WNEG) */"
                                    Inc(Line)
                                    ASMPRG(Line) = "        if (s[0x03d] == 0x01){gra = ~gra + 1;};"
                                Case "0x03E"
                                    Inc(Line)
                                    ASMPRG(Line) = "        /* (WMUL) */"
                                    Inc(Line)
                                    ASMPRG(Line) = "        if (s[0x03e] == 0x01){gra = gra * grb;};"
                                Case "0x03F"
                                    Inc(Line)
                                    ASMPRG(Line) = "        /* (WDIV) */"
                                    Inc(Line)
                                    ' A zero divisor sets s[0x2f] and leaves gra unchanged;
                                    ' otherwise the flag is cleared and gra gets the integer
                                    ' quotient.
                                    ASMPRG(Line) = "        if (s[0x03f] == 0x01){"
                                    Inc(Line)
                                    ASMPRG(Line) = "            if (grb == 0){s[0x2f] = 0x01;}"
                                    Inc(Line)
                                    ASMPRG(Line) = "            else {s[0x2f] = 0x00;gra = gra / grb;};"
                                    Inc(Line)
                                    ASMPRG(Line) = "        };"
                            End Select
                        End If
                    ' The timer counts changes of s[0] while its input is on, saturating at
                    ' 0xffff, and its contact turns on once the count reaches the preset PLCOP3.
                    ' Turning the input off resets both count and contact. For example, with
                    ' preset 10 and s[0] toggling every scan, the contact turns on after ten
                    ' enabled scans.
                    Case "OUTT"
                        Inc(Line)
                        ASMPRG(Line) = "        if ((rg & mc & 0x01) == 0x01){"
                        Inc(Line)
                        ASMPRG(Line) = "            if (((s0_old ^ s0_new) & 0x01) == 0x01){if (tk[" & PLCOP2 & "] != 0xffff) tk[" & PLCOP2 & "]++;};"
                        Inc(Line)
                        ASMPRG(Line) = "            if (tk[" & PLCOP2 & "] >= " & PLCOP3 & ") {t[" & PLCOP2 & "] = 0x01;} else {t[" & PLCOP2 & "] = 0x00;};"
                        Inc(Line)
                        ASMPRG(Line) = "        }"
                        Inc(Line)
                        ASMPRG(Line) = "        else{"
                        Inc(Line)
                        ASMPRG(Line) = "            tk[" & PLCOP2 & "] = 0; t[" & PLCOP2 & "] = 0x00;"
                        Inc(Line)
                        ASMPRG(Line) = "        };"
                    ' The counter adds one on each off-to-on transition of its input, using cf as
                    ' the previous input bit, unless its clear flag cl is set, which zeroes the
                    ' count. The contact stays on while the count is at or above the preset.
                    Case "OUTC"
                        Inc(Line)
                        ASMPRG(Line) = "        if ((cl[" & PLCOP2 & "] & 0x01) == 0x00){"
                        Inc(Line)
                        ASMPRG(Line) = "            if (((cf[" & PLCOP2 & "] & 0x01) == 0x00) && ((rg & mc & 0x01) == 0x01)){if (ck[" & PLCOP2 & "] != 0xffff) ck[" & PLCOP2 & "]++;};"
                        Inc(Line)
                        ASMPRG(Line) = "        }"
                        Inc(Line)
                        ASMPRG(Line) = "        else{"
                        Inc(Line)
                        ASMPRG(Line) = "            ck[" & PLCOP2 & "] = 0;"
                        Inc(Line)
                        ASMPRG(Line) = "        };"
                        Inc(Line)
                        ASMPRG(Line) = "        if (ck[" & PLCOP2 & "] >= " & PLCOP3 & ") {c[" & PLCOP2 & "] = 0x01;} else {c[" & PLCOP2 & "] = 0x00;};"
                        Inc(Line)
                        ASMPRG(Line) = "        cf[" & PLCOP2 & "] = rg & mc;"
                    ' CLRC only stores the clear request; it takes effect when the matching OUTC
                    ' is next executed, so its position relative to OUTC decides which scan sees
                    ' it.
                    Case "CLRC"
                        Inc(Line)
                        ASMPRG(Line) = "        cl[" & PLCOP2 & "] = rg & mc;"
                    Case "SET"
                        Inc(Line)
                        ASMPRG(Line) = "        if ((rg & mc &0x01) == 0x01){" & PLCOP1 & " = 0x01;};"
                    Case "RES"
                        Inc(Line)
                        ASMPRG(Line) = "        if ((rg & mc &0x01) == 0x01){" & PLCOP1 & " = 0x00;};"
                    ' MCS narrows the enable by the current result, and MCR restores it
                    ' unconditionally, so nested MCS blocks share a single flag.
                    Case "MCS"
                        Inc(Line)
                        ASMPRG(Line) = "        mc = rg & mc;"
                    Case "MCR"
                        Inc(Line)
                        ASMPRG(Line) = "        mc = 0x01;"
                    ' END finishes the scan. s[0x10] flips every scan, and s[0x11]..s[0x14] flip
                    ' each time their counter wraps. For example, cnt_10 wraps to 0 every 10th
                    ' scan, so s[0x11] has a 20-scan period.
                    Case "END"
                        Inc(Line)
                        ASMPRG(Line) = "        s[0x10] = ~s[0x10] & 0x01;"
                        Inc(Line)
                        ASMPRG(Line) = "        cnt_10++    ; cnt_10    = cnt_10 % 10;"
                        Inc(Line)
                        ASMPRG(Line) = "        cnt_100++   ; cnt_100   = cnt_100 % 100;"
                        Inc(Line)
                        ASMPRG(Line) = "        cnt_1000++  ; cnt_1000  = cnt_1000 % 1000;"
                        Inc(Line)
                        ASMPRG(Line) = "        cnt_10000++ ; cnt_10000 = cnt_10000 % 10000;"
                        Inc(Line)
                        ASMPRG(Line) = "        if (cnt_10    == 0){s[0x11] = ~s[0x11] & 0x01;};"
                        Inc(Line)
                        ASMPRG(Line) = "        if (cnt_100   == 0){s[0x12] = ~s[0x12] & 0x01;};"
                        Inc(Line)
                        ASMPRG(Line) = "        if (cnt_1000  == 0){s[0x13] = ~s[0x13] & 0x01;};"
                        Inc(Line)
                        ASMPRG(Line) = "        if (cnt_10000 == 0){s[0x14] = ~s[0x14] & 0x01;};"
                        Inc(Line)
                        ' Clearing s[0x1e] at END limits the first-scan flag set by 'I' to a
                        ' single scan.
                        ASMPRG(Line) = "        s[0x1e] = 0x00;"
                        Inc(Line)
                        ASMPRG(Line) = "        s[0x1f] = 0x01;"
                    ' A non-blank line whose first word is empty yields just a blank output line.
                    Case ""
                        Inc(Line)
                        ASMPRG(Line) = ""
                    ' Any unrecognised command aborts the whole conversion and discards the output
                    ' count.
                    Case Else
                        LASTASMPRG = 0
                        Return False
                End Select
                Inc(Line)
                ASMPRG(Line) = ""
            End If
        Next
        ' The trailer closes the 'S' case, the switch and the function. These lines are reached
        ' only if every IL line translated.
        Inc(Line)
        ASMPRG(Line) = "        return(0);"
        Inc(Line)
        ASMPRG(Line) = "    }"
        Inc(Line)
        ASMPRG(Line) = "}"
        ' The final Inc leaves LASTASMPRG one step past the closing brace rather than on it.
        Inc(Line)
        LASTASMPRG = Line
        Return True
    End Function
    ''' <summary>
    ''' Maps an operand's type letter to the matching generated array and keeps the rest as hex
    ''' digits, so "S1F" gives "s[0x1F]". Any unrecognised letter falls back to the m array; for
    ''' example "X5" gives "m[0x5]".
    ''' </summary>
    Private Function COpr(Addr As String) As String
        If Mid(Addr, 1, 1) = "M" Then
            Return "m[0x" & Mid(Addr, 2) & "]"
        ElseIf Mid(Addr, 1, 1) = "S" Then
            Return "s[0x" & Mid(Addr, 2) & "]"
        ElseIf Mid(Addr, 1, 1) = "T" Then
            Return "t[0x" & Mid(Addr, 2) & "]"
        ElseIf Mid(Addr, 1, 1) = "C" Then
            Return "c[0x" & Mid(Addr, 2) & "]"
        Else
            Return "m[0x" & Mid(Addr, 2) & "]"
        End If
    End Function
End Module
