' Converts a ladder program, held as a two-dimensional cell array, into IL text, ladder text or a
' final output listing, and checks the syntax of IL text. Each ladder conversion walks the program
' one block at a time. CopyLadPrgToLadScr fills a 7×7 scratch screen, CnvRealLadScrToTxt and
' CnvTxtLadScrToStr render it as text lines, and on the IL path CnvLadScrToILScr builds the
' instructions. Results are written into caller-sized arrays at ByRef end counters, so the caller
' chooses the starting index. CnvILPrgToAsmPrg picks a back end from gCnvCdt.MPU, and ChkSynILPrg
' validates a finished IL listing and stops at the first error.
Option Strict Off
Option Explicit On
Module stdCnv
    '／＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼
    '　　　関数定義＞＞＞　ＣｎｖＬａｄＰｒｇＴｏＩＬＰｒｇ
    '----------------------------------------------------------------------
    '    機能      : ラダープログラムをＩＬプログラムに変換
    '
    '    返り値    : True   = ＯＫ
    '                False  = エラー有り
    '
    '    機能説明  : ラダープログラムをＩＬプログラムに変換する。
    '                エラーが無ければＩＬプログラムを作り返り値にＴｒｕｅ，
    '                エラーが有れば，エラーコードと行
    '                番号を返して返り値にＦａｌｓｅを返す。
    '
    '    読み込み  : LADPRG()      (  ) : ラダープログラム配列
    '                LASTLADPRG    (  ) : ラダープログラムの最後
    '
    '    書き込み  : ERRLINE       (  ) : エラー行番号
    '                ERRCODE       (  ) : エラーコード
    '                ILPRG()       (  ) : ＩＬプログラム配列
    '                LASTILPRG     (  ) : ＩＬプログラムの次の行
    '                XTABLE()      (  ) : 行番号変換テーブル
    '----------------------------------------------------------------------
    Public Function CnvLadPrgToILPrg(ByVal LADPRG(,) As uRealLadCell, ByRef LASTLADPRG As Integer, ByRef ERRLINE As Integer, ByRef ERRCODE As Integer, ByVal ILPRG() As String, ByRef LASTILPRG As Integer, ByVal XTABLE() As Integer) As Boolean
        ' Scratch buffers are reused for every block. CIRCSCR keeps its line count in element 0's
        ' Last field, which is why that field is cleared before the loop.
        Dim LADSCR(0 To 6, 0 To 6) As uRealLadCell
        Dim TXTLADSCR(0 To 6, 0 To 6) As uPrnLadCell
        Dim STRLADSCR(0 To 27) As uStrLadLine
        Dim CIRCSCR(0 To 98) As uILLine
        ' SRCLADLINE is the first ladder line of the current block. After each copy the code
        ' treats DSTLADLINE as the line just past that block.
        Dim I, SRCLADLINE, DSTLADLINE As Integer

        SRCLADLINE = 0
        DSTLADLINE = 0
        '回路スクラッチの初期化
        CIRCSCR(0).Last = 0
        '１プログラム行の変換，
        '１プログラム行はラダーでは最大２４行であるので
        '２４行以上の時も２４行だけ取り出す。２４行未満の時も２４行取り出す。
        Do While CopyLadPrgToLadScr(LADPRG, DSTLADLINE, LASTLADPRG, LADSCR)
            ' When OptLad is -1, the block's ladder drawing goes into the IL listing as comment
            ' lines. Otherwise a blank line and a line-number banner separate the blocks.
            If Val(gCnvCdt.OptLad) = -1 Then
                CnvRealLadScrToTxt(LADSCR, TXTLADSCR)
                CnvTxtLadScrToStr(TXTLADSCR, STRLADSCR, SRCLADLINE)
                For I = 0 To STRLADSCR(0).Last - 1
                    ' The gILPrgCmnt prefix lets CnvILPrgToILPrg and ChkSynILPrg recognise these
                    ' drawing lines and strip or skip them.
                    ILPRG(LASTILPRG) = gILPrgCmnt & STRLADSCR(I).QLine
                    LASTILPRG = LASTILPRG + 1
                Next 
            Else
                ILPRG(LASTILPRG) = ""
                LASTILPRG = LASTILPRG + 1
                If Str(SRCLADLINE) = Str(DSTLADLINE - 1) Then
                    ILPRG(LASTILPRG) = "**** Line" & Str(SRCLADLINE) & " ***"
                Else
                    ILPRG(LASTILPRG) = "**** Line" & Str(SRCLADLINE) & " -" & Str(DSTLADLINE - 1) & " ***"
                End If
                LASTILPRG = LASTILPRG + 1
            End If
            ' On success the block's IL lines are appended after the banner or drawing. On failure
            ' nothing more is appended for this block.
            If CnvLadScrToILScr(LADSCR, CIRCSCR) Then
                For I = 0 To CIRCSCR(0).Last - 1
                    ILPRG(LASTILPRG) = CIRCSCR(I).IL
                    LASTILPRG = LASTILPRG + 1
                Next 
                '複数行が１行になった時
                For I = SRCLADLINE To DSTLADLINE - 1
                    XTABLE(I) = LASTILPRG - 1
                Next 
            Else
                ' The error code is read from the scratch screen's top-left cell. The reported
                ' line is the first ladder line of the failing block, not the exact cell.
                ERRCODE = LADSCR(0, 0).Code
                ERRLINE = SRCLADLINE
                CnvLadPrgToILPrg = False
                Exit Function
            End If
            SRCLADLINE = DSTLADLINE
            '変換元の行番号は次の先頭
        Loop 
        CnvLadPrgToILPrg = True
    End Function
    '／＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼
    '　　　関数定義＞＞＞　ＣｎｖＩＬＰｒｇＴｏＡｓｍＰｒｇ
    '----------------------------------------------------------------------
    '    機能      : ＩＬプログラムをアセンブラプログラムに変換する。
    '
    '    返り値    : True   = ＯＫ
    '                False  = エラー有り
    '
    '    読み込み  : ＩＬＰＲＧ()    STRING  : ＩＬプログラム配列
    '                LASTILPRG       INT     : ＩＬプログラムの最後
    '
    '    書き込み  : ASMPRG()        STRING  : アセンブラプログラム配列
    '                LASTASMPRG      INT     : アセンブラプログラムの次の行
    '----------------------------------------------------------------------
    Public Function CnvILPrgToAsmPrg(ByVal ILPRG() As String, ByRef LASTILPRG As Integer, ByVal ASMPRG() As String, ByRef LASTASMPRG As Integer) As Boolean
        Dim WINCAPTION As String

        ' The caption is saved so it can be put back after the conversion has shown its
        ' running-conversion suffix.
        WINCAPTION = frmLadder.Text
        'タイトルの設定
        frmLadder.Text = WINCAPTION & " - 実行中(変換)"
        ' The three C variants differ only in the last argument (0, 1 or 2). Any unrecognised MPU
        ' value yields an empty output and False.
        Select Case gCnvCdt.MPU
            Case "C言語"
                CnvILPrgToAsmPrg = CnvILPrgToCPrg(ILPRG, LASTILPRG, ASMPRG, LASTASMPRG, 0)
            Case "C言語(Smallﾓﾃﾞﾙ)"
                CnvILPrgToAsmPrg = CnvILPrgToCPrg(ILPRG, LASTILPRG, ASMPRG, LASTASMPRG, 1)
            Case "C言語(Largeﾓﾃﾞﾙ)"
                CnvILPrgToAsmPrg = CnvILPrgToCPrg(ILPRG, LASTILPRG, ASMPRG, LASTASMPRG, 2)
            Case "命令語"
                CnvILPrgToAsmPrg = CnvILPrgToILPrg(ILPRG, LASTILPRG, ASMPRG, LASTASMPRG)
            Case Else
                LASTASMPRG = 0
                CnvILPrgToAsmPrg = False
        End Select
        frmLadder.Text = WINCAPTION
    End Function
    ''' <summary>
    ''' Copies an IL listing into the output array unchanged, adding an optional heading line first.
    ''' It always returns True.
    ''' </summary>
    Private Function CnvILPrgToILPrg(ByVal ILPRG() As String, ByRef LASTILPRG As Integer, ByVal ASMPRG() As String, ByRef LASTASMPRG As Integer) As Boolean
        Dim DSTASMLINE, SRCILLINE As Integer

        DSTASMLINE = 0
        If gCnvCdt.CnvOpt = "-NH" Then
            ASMPRG(DSTASMLINE) = ""
        Else
            ASMPRG(DSTASMLINE) = "(" & My.Application.Info.ProductName & " " & Version() & " - " & gCnvCdt.MPU & ")"
        End If
        Inc(DSTASMLINE)
        '   ヘッダー出力
        For SRCILLINE = 0 To LASTILPRG - 1
            ' Drawing lines carry the gILPrgCmnt prefix. They are kept with the prefix removed
            ' only when OptLad is "-1", and dropped otherwise. All other lines are copied as they
            ' are.
            If Mid(ILPRG(SRCILLINE), 1, Len(gILPrgCmnt)) = gILPrgCmnt Then
                If gCnvCdt.OptLad = "-1" Then
                    ASMPRG(DSTASMLINE) = Mid(ILPRG(SRCILLINE), Len(gILPrgCmnt) + 1)
                    Inc(DSTASMLINE)
                End If
            Else
                ASMPRG(DSTASMLINE) = ILPRG(SRCILLINE)
                Inc(DSTASMLINE)
            End If
        Next 
        ' LASTASMPRG is set to the number of lines written, including the heading line.
        LASTASMPRG = DSTASMLINE
        CnvILPrgToILPrg = True
    End Function
    ''' <summary>
    ''' This overload renders only the ladder drawings, as prefixed comment lines, and produces no
    ''' IL instructions. It always returns True.
    ''' </summary>
    Public Function CnvLadPrgToILPrg(ByVal LADPRG(,) As uRealLadCell, ByRef LASTLADPRG As Integer, ByVal ILPRG() As String, ByRef LASTILPRG As Integer) As Boolean
        Dim LADSCR(0 To 6, 0 To 6) As uRealLadCell
        Dim TXTLADSCR(0 To 6, 0 To 6) As uPrnLadCell
        Dim STRLADSCR(0 To 27) As uStrLadLine
        Dim I, SRC As Integer, DST As Integer


        'ラダープログラムをラダーテキストプログラムに変換する
        DST = 0
        SRC = 0
        '１プログラム行の変換，
        '１プログラム行はラダーでは最大２４行であるので
        '２４行以上の時も２４行だけ取り出す。２４行未満の時も２４行取り出す。
        Do While CopyLadPrgToLadScr(LADPRG, SRC, LASTLADPRG, LADSCR)
            CnvRealLadScrToTxt(LADSCR, TXTLADSCR)
            CnvTxtLadScrToStr(TXTLADSCR, STRLADSCR, DST)
            For I = 0 To STRLADSCR(0).Last - 1
                ILPRG(LASTILPRG) = gILPrgCmnt + STRLADSCR(I).QLine
                LASTILPRG = LASTILPRG + 1
            Next 
            ' Here SRC plays the part that DSTLADLINE plays above: it is handed to the copy
            ' routine, and the next block's start is taken from it.
            DST = SRC
        Loop 
        CnvLadPrgToILPrg = True
    End Function
    ''' <summary>
    ''' Same walk as the drawing-only overload, but the lines carry no comment prefix. The result is
    ''' appended at LASTTEXTLADPRG.
    ''' </summary>
    Public Sub CnvLadPrgToTextLadPrg(ByVal LADPRG(,) As uRealLadCell, ByRef LASTLADPRG As Integer, ByVal TEXTLADPRG() As String, ByRef LASTTEXTLADPRG As Integer)
        Dim LADSCR(0 To 6, 0 To 6) As uRealLadCell
        Dim TXTLADSCR(0 To 6, 0 To 6) As uPrnLadCell
        Dim STRLADSCR(0 To 27) As uStrLadLine
        Dim I, SRC, DST As Integer

        '　ラダープログラムをテキストプログラムに変換する
        DST = 0
        SRC = 0
        '１プログラム行の変換，
        '１プログラム行はラダーでは最大２４行であるので
        '２４行以上の時も２４行だけ取り出す。２４行未満の時も２４行取り出す。
        Do While CopyLadPrgToLadScr(LADPRG, SRC, LASTLADPRG, LADSCR)
            CnvRealLadScrToTxt(LADSCR, TXTLADSCR)
            CnvTxtLadScrToStr(TXTLADSCR, STRLADSCR, DST)
            For I = 0 To STRLADSCR(0).Last - 1
                TEXTLADPRG(LASTTEXTLADPRG) = STRLADSCR(I).QLine
                LASTTEXTLADPRG = LASTTEXTLADPRG + 1
            Next 
            DST = SRC
        Loop 

    End Sub
    '／＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼＼
    '　　　関数定義＞＞＞　ＣｈｋＳｙｎＩＬＰｒｇ
    '----------------------------------------------------------------------
    '    機能      : ＩＬプログラム全体の文法チェック
    '
    '    返り値    : True   = ＯＫ
    '                False  = エラー有り
    '
    '    機能説明  : ＩＬプログラムを先頭から順に調べ，命令語，Ｉ／Ｏ番号，
    '                回路の組み立て，［ＭＣＳ］［ＭＣＲ］［ＥＮＤ］の位置，
    '                ２重コイルをチェックする。空行と"*"で始まる行は読み飛ばす。
    '                エラーが有れば，エラーコード(200～208)とＩＬプログラムの
    '                行番号を返して返り値にＦａｌｓｅを返す。
    '
    '    読み込み  : ILPRG()       (  ) : ＩＬプログラム配列
    '                LASTILPRG     (  ) : ＩＬプログラムの次の行
    '
    '    書き込み  : ERRCODE       (  ) : エラーコード
    '                ERRLINE       (  ) : エラー行番号(ＩＬプログラムの行)
    '----------------------------------------------------------------------
    Public Function ChkSynILPrg(ILPRG() As String, ByRef LASTILPRG As Integer, ByRef ERRCODE As Integer, ByRef ERRLINE As Integer) As Boolean
        Dim W1, W2, W3 As String
        ' STACKS counts LD branches still open inside the current circuit. MCSLINE holds the first
        ' MCS not yet closed by MCR, or -1. LASTLINE is the last instruction line seen, or -1.
        Dim I, LASTLINE, STACKS, MCSLINE, CODE As Integer
        ' CONTACT means a contact chain is open and waiting for an output. OUTPUT means the
        ' previous instruction was an output, so another output may follow as a branch coil.
        Dim CONTACT, OUTPUT, ENDED As Boolean
        Dim OUTLINE As New Dictionary(Of String, Integer)
        ' These arrays hold the line of each counter's OUTC or CLRC, indexed by the counter's hex
        ' number, with -1 meaning not yet seen.
        Dim OUTCLINE(gMaxC), CLRCLINE(gMaxC) As Integer

        LASTLINE = -1
        MCSLINE = -1
        For I = 0 To gMaxC
            OUTCLINE(I) = -1
            CLRCLINE(I) = -1
        Next
        ChkSynILPrg = False
        ERRLINE = 0
        For I = 0 To LASTILPRG - 1
            ' Only the first character is compared with gILPrgCmnt, so blank lines and lines
            ' starting with it are skipped.
            If ILPRG(I) <> "" And Mid(ILPRG(I), 1, 1) <> gILPrgCmnt Then
                LASTLINE = I
                ' ERRLINE follows the current line, so any early exit below reports the line being
                ' checked.
                ERRLINE = I
                W1 = Read1stWord(ILPRG(I))
                W2 = Read2ndWord(ILPRG(I))
                W3 = Read3rdWord(ILPRG(I))
                CODE = 0
                ' 命令語とＩ／Ｏ番号，設定値，引数
                Select Case W1
                    Case "LD", "LDNOT", "AND", "ANDNOT", "OR", "ORNOT"
                        If Not ChkSynILAdr(W2, "MSTC") Or W3 <> "" Then CODE = 201
                    Case "OUT", "SET", "RES"
                        If Not ChkSynILAdr(W2, "MS") Then
                            CODE = 201
                        ElseIf W1 = "OUT" And W2 = "S020" Then
                            ' OUT S020 needs an M address as its third word. S030, S032, S034 and
                            ' S035 need a W address. S031 and S033 need a number. SET and RES on
                            ' these addresses fall through to the rule that forbids a third word.
                            If Mid(W3, 1, 1) <> "M" Or Not TestHex3Chars7FF(Mid(W3, 2)) Then CODE = 201
                        ElseIf W1 = "OUT" And (W2 = "S030" Or W2 = "S032" Or W2 = "S034" Or W2 = "S035") Then
                            If Mid(W3, 1, 1) <> "W" Or Not TestHex3Chars7FF(Mid(W3, 2)) Then CODE = 201
                        ElseIf W1 = "OUT" And (W2 = "S031" Or W2 = "S033") Then
                            If W3 = "" Or Not TestDecHex5Chars65535(W3) Then CODE = 201
                        ElseIf W3 <> "" Then
                            CODE = 201
                        End If
                    Case "OUTT", "OUTC"
                        ' Mid(W1, 4, 1) is "T" for OUTT and "C" for OUTC, so the address letter
                        ' must match the instruction.
                        If Not ChkSynILAdr(W2, Mid(W1, 4, 1)) Or W3 = "" Or Not TestDec5Chars65535(W3) Then CODE = 201
                    Case "CLRC"
                        If Not ChkSynILAdr(W2, "C") Or W3 <> "" Then CODE = 201
                    Case "ANDSTACK", "ORSTACK", "MCS", "MCR", "END"
                        If W2 <> "" Then CODE = 201
                    Case Else
                        CODE = 202
                End Select
                ' ［ＥＮＤ］の後に命令語があってはならない
                If ENDED Then CODE = 205
                If CODE <> 0 Then
                    ERRCODE = CODE
                    Exit Function
                End If
                ' 回路の組み立て
                Select Case W1
                    Case "LD", "LDNOT"
                        ' 出力，ＭＣＲ，ＥＮＤの後の接点から新しい回路が始まる
                        If CONTACT Then
                            STACKS = STACKS + 1
                            If STACKS > 8 Then CODE = 202
                        Else
                            CONTACT = True
                            STACKS = 0
                        End If
                    Case "AND", "ANDNOT", "OR", "ORNOT"
                        If Not CONTACT Then CODE = 203
                    Case "ANDSTACK", "ORSTACK"
                        ' A stack merge needs an open chain with at least one nested branch to
                        ' close.
                        If Not CONTACT Or STACKS = 0 Then
                            CODE = 202
                        Else
                            STACKS = STACKS - 1
                        End If
                    Case "MCR", "END"
                        If CONTACT Then
                            CODE = 203
                        ElseIf W1 = "MCR" And MCSLINE = -1 Then
                            CODE = 204
                        ElseIf W1 = "MCR" Then
                            MCSLINE = -1
                        ElseIf MCSLINE <> -1 Then
                            ERRLINE = MCSLINE
                            CODE = 204
                        Else
                            ENDED = True
                        End If
                        OUTPUT = False
                    Case Else
                        ' 出力が続く場合は分岐コイル
                        If Not CONTACT And Not OUTPUT Then
                            CODE = 203
                        ElseIf STACKS <> 0 Then
                            CODE = 202
                        End If
                        CONTACT = False
                        OUTPUT = True
                End Select
                ' ２重コイル
                If CODE = 0 Then
                    Select Case W1
                        Case "OUT"
                            ' S020 and the S03x addresses take an argument and may be written more
                            ' than once. Other OUT addresses and OUTT timers share one dictionary,
                            ' and a repeat gives 208 or 207.
                            If W2 = "S020" Or Mid(W2, 1, 3) = "S03" Then
                            ElseIf OUTLINE.ContainsKey(W2) Then
                                CODE = 208
                            Else
                                OUTLINE.Add(W2, I)
                            End If
                        Case "OUTT"
                            If OUTLINE.ContainsKey(W2) Then CODE = 207 Else OUTLINE.Add(W2, I)
                        Case "OUTC"
                            ' The index comes from the hex digits after the letter, so C01F uses
                            ' slot 31. Writing the same counter twice with OUTC, or twice with
                            ' CLRC, gives 206.
                            If OUTCLINE(Val("&H" & Mid(W2, 2))) <> -1 Then CODE = 206 Else OUTCLINE(Val("&H" & Mid(W2, 2))) = I
                        Case "CLRC"
                            If CLRCLINE(Val("&H" & Mid(W2, 2))) <> -1 Then CODE = 206 Else CLRCLINE(Val("&H" & Mid(W2, 2))) = I
                        Case "MCS"
                            If MCSLINE = -1 Then MCSLINE = I
                    End Select
                End If
                If CODE <> 0 Then
                    ERRCODE = CODE
                    Exit Function
                End If
            End If
        Next
        ' 最後まで調べて分かるエラー
        ERRLINE = LASTLINE
        If LASTLINE = -1 Then
            ERRLINE = 0
            ERRCODE = 200
            Exit Function
        End If
        If CONTACT Then
            ERRCODE = 203
            Exit Function
        End If
        If Not ENDED Then
            ERRCODE = 205
            Exit Function
        End If
        ' カウンタと［ＣＬＲ］の対
        ERRLINE = LASTILPRG
        For I = 0 To gMaxC
            If (OUTCLINE(I) = -1) <> (CLRCLINE(I) = -1) Then
                ERRLINE = Lower(ERRLINE, Higher(OUTCLINE(I), CLRCLINE(I)))
            End If
        Next
        If ERRLINE <> LASTILPRG Then
            ERRCODE = 206
            Exit Function
        End If
        ERRCODE = 0
        ERRLINE = 0
        ChkSynILPrg = True
    End Function
    ''' <summary>
    ''' True when ADR is a normalised I/O number whose letter is one of KINDS, in the ranges of
    ''' NrmIOAdr2.
    ''' </summary>
    Private Function ChkSynILAdr(ADR As String, KINDS As String) As Boolean
        ' InStr returns 1 when the searched text is empty, so the ADR <> "" test is what rejects
        ' an empty address. The NrmIOAdr2 comparison accepts only text that function returns
        ' unchanged. And does not short-circuit, so all three tests always run.
        ChkSynILAdr = ADR <> "" And InStr(KINDS, Mid(ADR, 1, 1)) > 0 And NrmIOAdr2(ADR) = ADR
    End Function
End Module
