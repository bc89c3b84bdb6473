''' <summary>
''' Edits, navigates and prints a ladder-diagram program held as a grid of cells seven columns wide,
''' with column 0 as the left bus line, where each cell's Up and Down markers link rows into one
''' multi-row circuit. IsHereCircTop and IsHereCircLast find circuit boundaries, and NowCircTop and
''' NextCircTop use them. CopyLadPrgToLadScr uses NextCircTop to lift one circuit into a 7x7 scratch
''' grid whose cursor lives in cell (0,0). For printing, CnvRealLadScrToTxt turns the scratch into
''' glyph cells, and CnvTxtLadScrToStr turns those into four text lines per row, with GetTxtIO and
''' GetCmnt supplying addresses and comments. The remaining routines normalize and range-check I/O
''' address strings, reset conversion settings and show error messages; used program rows run from 0
''' to LASTLADPRG-1.
''' </summary>
Module stdOthers
    '■ラダー図プログラム部操作系
    '１）プログラム移動系
    '　　CopyLadPrgToLadScr()　　: プログラムの一部をスクラッチにコピーする
    '２）カーソル移動系
    '　　LineCsrUp()　　　　　　: プログラムカーソルを上に移動する
    '　　LineCsrDown()　　　　　: プログラムカーソルを下に移動する
    '　　CsrUp()　　: スクラッチカーソルを上に移動する
    '　　CsrDown()　: スクラッチカーソルを下に移動する
    '　　CsrLeft()　: スクラッチカーソルを左に移動する
    '　　CsrRight() : スクラッチカーソルを右に移動する

    '■ラダー図スクラッチ部操作系
    '　　FindCircHeight(スクラッチ) 　: スクラッチ内の回路の高さを取得する
    '　　DrawLeftLineOnScr(スクラッチ) : スクラッチ内に左母線を引く
    '１）データ操作系
    '　　CopyLadPrgToLadScr()　　: プログラムの一部をスクラッチにコピーする
    '　　FindCircHeight(スクラッチ) : スクラッチ内の回路の高さを取得する
    '　　DrawLeftLineOnScr(スクラッチ) : スクラッチ内に左母線を引く
    '　　InitScr(スクラッチ) : スクラッチを初期化する

    '２）印刷変換系
    '　　CnvRealLadScrToTxt(スクラッチ，印刷データ) : スクラッチデータ(文字系)を印刷用データに変換
    '　　CnvTxtLadScrToStr(印刷データ，ラダー文字列データ) : 印刷用データからラダー文字列データに変換

    '■コメント操作系
    '１）コメント取得系
    '　　GetCmnt(アドレス文字列) : アドレス文字列を元にコメントを取得する
    '　　GetTxtIO(アドレス文字列) : アドレス文字列を印刷用に調整する

    '■エラーメッセージ操作系
    '１）エラーメッセージ取得系
    '　　ErrMsg(エラーコード)　

    '　ラダー図(プログラム部)操作系

    '　　　ラダー図のシーケンスプログラム全体の操作系である！

    '　　CopyLadPrgToLadScr (ＬＡＤＰＲＧ,PRGGYO,LASTLADPRG,ＬＡＤＳＣＲ)
    '　　　　ＰＲＧＧＹＯからスタートする回路をＬＡＤＳＣＲにコピーする。


    Function IsHereCircTop(LADPRG(,) As uRealLadCell, PRGGYO As Integer) As Boolean

        ' A row starts a circuit when none of columns 1 to 6 has an up link. Column 0 is skipped
        ' because it holds the left bus line, whose links (see DrawLeftLineOnScr) run through each
        ' row.
        Dim i As Integer
        IsHereCircTop = True
        For i = 1 To 6
            If LADPRG(i, PRGGYO).Up = "U" Then IsHereCircTop = False : Exit For
        Next

    End Function

    Function IsHereCircLast(LADPRG(,) As uRealLadCell, PRGGYO As Integer) As Boolean

        ' Mirror of IsHereCircTop: the row ends its circuit when no cell in columns 1 to 6 links
        ' down to the next row.
        Dim i As Integer
        IsHereCircLast = True
        For i = 1 To 6
            If LADPRG(i, PRGGYO).Down = "D" Then IsHereCircLast = False : Exit For
        Next

    End Function



    Function NowCircTop(LADPRG(,) As uRealLadCell, ByRef LASTLADPRG As Integer, ByRef PRGGYO As Integer) As Integer
        ' At the end marker the end row itself is returned. Otherwise the scan walks upward from
        ' PRGGYO and stops at the nearest circuit top, falling back to row 0. Example: rows 3 to 5
        ' form one circuit, and rows 4 and 5 link up, so from PRGGYO=5 the scan passes rows 5 and
        ' 4 and returns 3.
        If PRGGYO = LASTLADPRG Then
            NowCircTop = LASTLADPRG
        Else
            NowCircTop = 0
            Dim i As Integer
            For i = PRGGYO To 0 Step -1
                If IsHereCircTop(LADPRG, i) Then NowCircTop = i : Exit For
            Next
        End If

    End Function


    Function NextCircTop(LADPRG(,) As uRealLadCell, ByRef PRGGYO As Integer, ByRef LASTLADPRG As Integer) As Integer
        ' Returns the row after the end of the circuit containing PRGGYO. The scan looks for the
        ' first row with no down link and returns the row below it, or LASTLADPRG if none is
        ' found. Example: row 3 links down and row 4 does not, so from PRGGYO=3 the result is 5.
        If PRGGYO = LASTLADPRG Then
            NextCircTop = PRGGYO
        Else
            NextCircTop = LASTLADPRG
            Dim i As Integer
            For i = PRGGYO To LASTLADPRG - 1
                If IsHereCircLast(LADPRG, i) Then NextCircTop = i + 1 : Exit For
            Next
        End If

    End Function

    Function CopyLadPrgToLadScr(LADPRG(,) As uRealLadCell, ByRef PRGGYO As Integer, ByRef LASTLADPRG As Integer, LADSCR(,) As uRealLadCell) As Boolean

        Dim NXTTOP As Integer

        Dim i As Integer, k As Integer
        CopyLadPrgToLadScr = False
        ' The scratch is cleared first, so on the end-of-program exit the caller still gets an
        ' empty 7x7 scratch along with False.
        InitScr(LADSCR)
        If PRGGYO = LASTLADPRG Then Exit Function

        NXTTOP = NextCircTop(LADPRG, PRGGYO, LASTLADPRG)

        ' Rows PRGGYO to NXTTOP-1 land in scratch rows 0 downward, including column 0's bus line.
        ' The scratch only has rows 0 to 6, so the circuit must be at most seven rows tall.
        For k = 0 To NXTTOP - PRGGYO - 1
            For i = 0 To 6
                LADSCR(i, k) = LADPRG(i, k + PRGGYO)
            Next
        Next
        CopyLadPrgToLadScr = True
        ' Advancing PRGGYO to the next circuit top lets a caller repeat this call to walk the
        ' program one circuit at a time, until it returns False at LASTLADPRG.
        PRGGYO = NXTTOP
    End Function

    ''' <summary>
    ''' Performs the same copy as CopyLadPrgToLadScr, but POINTER is passed by value and not
    ''' advanced, so this only loads the circuit starting at POINTER.
    ''' </summary>
    Function CopyOnlyLadPrgToLadScr(LADPRG(,) As uRealLadCell, POINTER As Integer, LASTLADPRG As Integer, LADSCR(,) As uRealLadCell) As Boolean

        Dim NXTTOP As Integer

        Dim i As Integer, k As Integer
        CopyOnlyLadPrgToLadScr = False
        InitScr(LADSCR)
        If POINTER = LASTLADPRG Then Exit Function

        NXTTOP = NextCircTop(LADPRG, POINTER, LASTLADPRG)

        For k = 0 To NXTTOP - POINTER - 1
            For i = 0 To 6
                LADSCR(i, k) = LADPRG(i, k + POINTER)
            Next
        Next
        CopyOnlyLadPrgToLadScr = True
    End Function

    '　　InitLadPrg (ＬＡＤＳＣＲ,MAXLADPRG,LASTLADPRG)
    '　　　　ＬＡＤＰＲＧを初期化後、最終データをセットしてリターンする
    Sub InitLadPrg(LADPRG(,) As uRealLadCell, ByRef MAXLADPRG As Integer, ByRef LASTLADPRG As Integer)

        Dim i As Integer, k As Integer
        ' Blanks rows 0 to MAXLADPRG inclusive (symbol "S", no links, no address), so the array
        ' needs at least MAXLADPRG+1 rows.
        For i = 0 To 6
            For k = 0 To MAXLADPRG
                LADPRG(i, k).Sym = "S"
                LADPRG(i, k).Up = "N"
                LADPRG(i, k).Down = "N"
                LADPRG(i, k).Left = "N"
                LADPRG(i, k).Right = "N"
                LADPRG(i, k).Addr = ""
            Next
        Next
        ' LASTLADPRG = 0 marks the program as empty, because rows below LASTLADPRG are the used
        ' ones.
        LASTLADPRG = 0
    End Sub

    ''' <summary>
    ''' The sign of NN picks the direction. Negative NN moves the rows from AA to the end up by -NN,
    ''' positive NN moves them down by NN, and zero leaves the program unchanged.
    ''' </summary>
    Sub TrnsLadPrg(LADPRG(,) As uRealLadCell, ByRef LASTLADPRG As Integer, AA As Integer, NN As Integer)

        '□　AAからスタートNN行挿入の場合

        If NN < 0 Then  '　＜上へ＞

            '　その１：障害物はないか？
            '■　TrnsLadPrgToTop(LADPRG,LASTLADPRG,AA,NN)のロジック

            '　　A)上の空白はあるか？

            '　　　　→データをTOPMEMOに格納して埋める

            '　　B)上がつっかえているか？
            '　　　　→データを上にずらした時に戻ってくる場所を返す
            TrnsLadPrgToTop(LADPRG, LASTLADPRG, AA, -NN)
        ElseIf NN > 0 Then  '　＜下へ＞

            '■　TrnsLadPrgToEnd(LADPRG,LASTLADPRG,AA,NN)のロジック
            '　　B)結果、下につっかえるときは、①下の空白、②分のデータをホールド、
            '　　　　　③この二つを足し合わせて、空白と仮定してロジックＡに合体する
            '　　　　　下の空白に入れる　までを行う
            TrnsLadPrgToEnd(LADPRG, LASTLADPRG, AA, NN)
        End If

    End Sub

    Private Sub TrnsLadPrgToEnd(LADPRG(,) As uRealLadCell, ByRef LASTLADPRG As Integer,
               AA As Integer, NN As Integer)

        Dim i As Integer, k As Integer
        ' Copies from the last row upward, so overlapping rows are read before they are
        ' overwritten. Example: LASTLADPRG=10, AA=4 and NN=2 move rows 9..4 to 11..6 and set
        ' LASTLADPRG to 12. Rows 4 and 5 keep their old contents.
        For k = LASTLADPRG - 1 To AA Step -1
            For i = 0 To 6
                ' Fields are copied one by one, so the target cell's CsrX and CsrY stay as they
                ' were.
                LADPRG(i, k + NN).Sym = LADPRG(i, k).Sym
                LADPRG(i, k + NN).Up = LADPRG(i, k).Up
                LADPRG(i, k + NN).Down = LADPRG(i, k).Down
                LADPRG(i, k + NN).Left = LADPRG(i, k).Left
                LADPRG(i, k + NN).Right = LADPRG(i, k).Right
                LADPRG(i, k + NN).Addr = LADPRG(i, k).Addr
            Next
        Next
        LASTLADPRG = LASTLADPRG + NN
    End Sub

    Private Sub TrnsLadPrgToTop(LADPRG(,) As uRealLadCell, ByRef LASTLADPRG As Integer,
                    AA As Integer, NN As Integer)

        Dim i As Integer, k As Integer
        ' Copies in ascending order, so each row is read before it is overwritten during an upward
        ' move; this overwrites the NN rows above AA. Example: LASTLADPRG=10, AA=6 and NN=2 move
        ' rows 6..9 to 4..7 and set LASTLADPRG to 8, while rows 8 and 9 keep their old contents.
        ' AA must be at least NN, or the target row goes below 0.
        For k = AA To LASTLADPRG - 1
            For i = 0 To 6
                LADPRG(i, k - NN).Sym = LADPRG(i, k).Sym
                LADPRG(i, k - NN).Up = LADPRG(i, k).Up
                LADPRG(i, k - NN).Down = LADPRG(i, k).Down
                LADPRG(i, k - NN).Left = LADPRG(i, k).Left
                LADPRG(i, k - NN).Right = LADPRG(i, k).Right
                LADPRG(i, k - NN).Addr = LADPRG(i, k).Addr
            Next
        Next
        LASTLADPRG = LASTLADPRG - NN
    End Sub
    '　　　ラダー図のカーソル移動系は全てラダー図(プログラム部)操作系内の
    '　　　ポインタを移動する操作である！（ラダー図の描画は行われない）

    '　　LineCsrUp (MATCSR) : プログラムカーソルを上に移動する
    '　　　　最上行かどうかを検索後、上に移動する
    '　　　　スクロールされている場合はスクロールバックする
    Sub LineCsrUp(ByRef POINTER As Integer, ByRef VIEWLADPRG As Integer)
        ' POINTER stops at 0. The view shows rows VIEWLADPRG to VIEWLADPRG+6, and when the pointer
        ' leaves that window, the window moves so the pointer becomes its top row.
        If POINTER > 0 Then POINTER = POINTER - 1

        If POINTER < VIEWLADPRG Or POINTER > VIEWLADPRG + 6 Then VIEWLADPRG = POINTER

    End Sub

    '　　LineCsrDown　(MATCSR) : プログラムカーソルを下に移動する
    '　　　　最下行かどうかを検索後、下に移動する
    '　　　　スクロールされている場合はスクロール 
    Sub LineCsrDown(ByRef POINTER As Integer, ByRef VIEWLADPRG As Integer, ByRef LASTLADPRG As Integer)

        ' POINTER may reach LASTLADPRG itself, the row after the last circuit. Past the bottom of
        ' the seven-row window, the view scrolls so the pointer becomes its last row. Example:
        ' with VIEWLADPRG=0, moving POINTER from 6 to 7 sets VIEWLADPRG to 1.
        If POINTER < LASTLADPRG Then POINTER = POINTER + 1
        If POINTER > VIEWLADPRG + 6 Then VIEWLADPRG = POINTER - 6

    End Sub

    '　ラダー図(スクラッチ)操作系

    '　　ラダー図のカーソル移動系はラダー図プログラム部操作系と異なり
    '　　プログラム内のカーソルをスクラッチ内で移動し、ラダー図を再描画する
    '　　従って、スクラッチのデータは変わらない！（ＭＡＴＰＷも同じ）

    '　　CsrUp (LADSCR,CURSOR) : スクラッチカーソルを上に移動する
    '　　カーソルは画面上のカーソルの移動である
    Sub CsrUp(LADSCR(,) As uRealLadCell)
        ' The scratch cursor is stored only in cell (0,0). CsrY runs from 0 to 6, and moving up
        ' from 0 wraps to row 6.
        If LADSCR(0, 0).CsrY = 0 Then LADSCR(0, 0).CsrY = 6 : Exit Sub

        LADSCR(0, 0).CsrY = LADSCR(0, 0).CsrY - 1
    End Sub

    '　　CsrDown (LADSCR,CURSOR) : スクラッチカーソルを下に移動する
    '　　カーソルは画面上のカーソルの移動である
    Sub CsrDown(LADSCR(,) As uRealLadCell)

        ' Moving down from row 6 wraps to row 0.
        If LADSCR(0, 0).CsrY = 6 Then LADSCR(0, 0).CsrY = 0 : Exit Sub

        LADSCR(0, 0).CsrY = LADSCR(0, 0).CsrY + 1
    End Sub

    '　　CsrLeft (LADSCR,CURSOR) : スクラッチカーソルを左に移動する
    '　　カーソルは画面上のカーソルの移動である
    Sub CsrLeft(LADSCR(,) As uRealLadCell)
        ' CsrX runs from 0 to 6, and moving left from 0 wraps to column 6.
        If LADSCR(0, 0).CsrX = 0 Then LADSCR(0, 0).CsrX = 6 : Exit Sub
        LADSCR(0, 0).CsrX = LADSCR(0, 0).CsrX - 1
    End Sub

    '　　CsrRight (LADSCR,CURSOR) : スクラッチカーソルを右に移動する
    '　　カーソルは画面上のカーソルの移動である
    Sub CsrRight(LADSCR(,) As uRealLadCell)
        ' Moving right from column 6 wraps to column 0.
        If LADSCR(0, 0).CsrX = 6 Then LADSCR(0, 0).CsrX = 0 : Exit Sub
        LADSCR(0, 0).CsrX = LADSCR(0, 0).CsrX + 1


    End Sub

    '　ラダー図(スクラッチ)データ操作系

    Function FindCircHeight(LADSCR(,) As uRealLadCell) As Integer

        Dim i As Integer, k As Integer, PAR As Boolean
        ' The height is one more than the index of the first row with no down link in columns 1 to
        ' 6. Example: if row 0 links down and row 1 does not, the height is 2. If all seven rows
        ' link down, the result stays 1.
        FindCircHeight = 1
        For k = 0 To 6
            PAR = False
            For i = 1 To 6
                If LADSCR(i, k).Down = "D" Then PAR = True : Exit For
            Next
            If PAR = False Then FindCircHeight = k + 1 : Exit For
        Next

    End Function

    'スクラッチを初期化する
    Sub InitScr(LADSCR(,) As uRealLadCell)

        Dim i As Integer, k As Integer
        ' Blanks each cell of the 7x7 scratch, then puts the cursor in cell (0,0) back at the
        ' top-left.
        For k = 0 To 6
            For i = 0 To 6
                LADSCR(i, k).Sym = "S"
                LADSCR(i, k).Up = "N"
                LADSCR(i, k).Down = "N"
                LADSCR(i, k).Left = "N"
                LADSCR(i, k).Right = "N"
                LADSCR(i, k).Addr = ""
            Next
        Next
        LADSCR(0, 0).CsrX = 0
        LADSCR(0, 0).CsrY = 0
    End Sub
    'スクラッチ内に左母線を引く
    Sub DrawLeftLineOnScr(LADSCR(,) As uRealLadCell)
        Dim i As Integer

        ' Column 0 links both up and down on each of the seven rows, forming the bus line.
        ' IsHereCircTop, IsHereCircLast and FindCircHeight start at column 1, so these links never
        ' join rows into circuits.
        For i = 0 To 6
            LADSCR(0, i).Up = "U"
            LADSCR(0, i).Down = "D"
        Next
    End Sub

    Sub CnvRealLadScrToTxt(LADSCR(,) As uRealLadCell, PP(,) As uPrnLadCell)
        Dim i As Integer, k As Integer
        ' The glyph grid is cleared first, then each of the 49 scratch cells is mapped to the same
        ' position in it.
        Call InitTxtLadScr(PP)
        For k = 0 To 6
            For i = 0 To 6
                ' Known symbol codes map to their gTxtSym glyph. Any other code prints as
                ' gTxtSymQ, so unexpected data stays visible.
                Select Case LADSCR(i, k).Sym
                    Case "A" : PP(i, k).Sym = gTxtSymA
                    Case "B" : PP(i, k).Sym = gTxtSymB
                    Case "C" : PP(i, k).Sym = gTxtSymC
                    Case "L" : PP(i, k).Sym = gTxtSymL
                    Case "S" : PP(i, k).Sym = gTxtSymS
                    Case Else : PP(i, k).Sym = gTxtSymQ
                End Select

                Select Case LADSCR(i, k).Up
                    Case "U" : PP(i, k).Up = "|"
                    Case "N" : PP(i, k).Up = " "
                    Case Else : PP(i, k).Up = "?"
                End Select
                ' The cross glyph summarizes the four links. No links gives a blank, and a plain
                ' horizontal run (left and right only) gives "-". Any other mix, such as a branch
                ' with an up or down link, gives "+".
                If LADSCR(i, k).Up = "N" And LADSCR(i, k).Down = "N" And LADSCR(i, k).Left = "N" And LADSCR(i, k).Right = "N" Then
                    PP(i, k).Cross = " "
                ElseIf LADSCR(i, k).Up = "N" And LADSCR(i, k).Down = "N" And
                    LADSCR(i, k).Left = "L" And LADSCR(i, k).Right = "R" Then
                    PP(i, k).Cross = "-"
                Else
                    PP(i, k).Cross = "+"
                End If

                ' Unknown down-link codes print as "?", as they do for Up.
                Select Case LADSCR(i, k).Down
                    Case "D" : PP(i, k).Down = "|"
                    Case "N" : PP(i, k).Down = " "
                    Case Else : PP(i, k).Down = "?"
                End Select

                PP(i, k).Addr = LADSCR(i, k).Addr
            Next
        Next

    End Sub

    '印刷データの初期化
    Sub InitTxtLadScr(PP(,) As uPrnLadCell)
        Dim i As Integer, k As Integer
        For k = 0 To 6
            For i = 0 To 6
                PP(i, k).Sym = gTxtSymS
                PP(i, k).Up = " "
                PP(i, k).Cross = " "
                PP(i, k).Down = " "
                PP(i, k).Addr = ""
            Next
        Next

    End Sub

    Sub CnvTxtLadScrToStr(PP(,) As uPrnLadCell, SS() As uStrLadLine, ByVal LINENO As Integer)
        Dim i As Integer, k As Integer
        Dim MAXROW As Integer

        ' MAXROW ends as the last row holding any up, cross, down or symbol glyph other than
        ' blank; addresses alone do not count. It starts at 0, so at least one row prints even for
        ' an empty scratch.
        For k = 0 To 6
            For i = 0 To 6
                If PP(i, k).Up <> " " Or PP(i, k).Cross <> " " Or PP(i, k).Down <> " " _
                        Or PP(i, k).Sym <> gTxtSymS Then
                    MAXROW = k
                End If
            Next
        Next

        ' SS(0).Last is both the line counter and the next write index. It is reset on each call,
        ' so output starts at SS(0) and overwrites earlier results.
        SS(0).Last = 0
        For k = 0 To MAXROW
            ' Builds the first of four text lines per ladder row: a 5-space margin, then each
            ' column's up-link glyph followed by 12 spaces.
            SS(SS(0).Last).QLine = Space(5)
            For i = 0 To 6
                SS(SS(0).Last).QLine = SS(SS(0).Last).QLine & PP(i, k).Up & Space(12)
            Next
            SS(SS(0).Last).QLine = SS(SS(0).Last).QLine & Space(12)
            SS(0).Last = SS(0).Last + 1
            ' The second line is the line number right-aligned in 5 characters, then each column's
            ' cross glyph and symbol. Example: LINENO=12 gives Str " 12", which is trimmed to "12"
            ' and padded to "   12".
            SS(SS(0).Last).QLine = Right(Space(5) & Trim(Str(LINENO)), 5)
            For i = 0 To 6
                SS(SS(0).Last).QLine = SS(SS(0).Last).QLine & PP(i, k).Cross & PP(i, k).Sym
            Next
            SS(SS(0).Last).QLine = SS(SS(0).Last).QLine & Space(12)
            SS(0).Last = SS(0).Last + 1
            ' The third line gives each column's down-link glyph followed by its address, which
            ' GetTxtIO pads or cuts to gLenTxtIO characters.
            SS(SS(0).Last).QLine = Space(5)
            For i = 0 To 6
                SS(SS(0).Last).QLine = SS(SS(0).Last).QLine & PP(i, k).Down & GetTxtIO(PP(i, k).Addr)
            Next
            SS(SS(0).Last).QLine = SS(SS(0).Last).QLine & Space(12)
            SS(0).Last = SS(0).Last + 1
            ' The fourth line gives each column's down-link glyph and the comment for its I/O
            ' number. It then adds the comment found for what stdLibrary.PickOutSPrm returns from
            ' column 6's address.
            SS(SS(0).Last).QLine = Space(5)
            For i = 0 To 6
                SS(SS(0).Last).QLine = SS(SS(0).Last).QLine & PP(i, k).Down & GetCmnt(stdLibrary.PickOutIONumber(PP(i, k).Addr))
            Next
            SS(SS(0).Last).QLine = SS(SS(0).Last).QLine & GetCmnt(stdLibrary.PickOutSPrm(PP(6, k).Addr))

            SS(0).Last = SS(0).Last + 1
            ' LINENO is passed by value, so numbering advances once per ladder row without
            ' changing the caller's variable.
            LINENO = LINENO + 1

        Next

    End Sub
    '■ゲット系
    Public Function NrmCnst(SRG As String) As String
        ' Text longer than five characters is rejected. Text starting with "$", "M" or "W" must
        ' continue with uppercase hex digits, and any other text must be all decimal digits. A
        ' lowercase "m" or "w" falls into the decimal branch and fails.
        Dim SRG2 As String
        If Len(SRG) > 5 Then
            NrmCnst = ""
            Exit Function
        End If

        Dim i As Integer
        Dim ANS As Boolean
        ANS = True

        If Mid(SRG, 1, 1) <> "$" And Mid(SRG, 1, 1) <> "M" And Mid(SRG, 1, 1) <> "W" Then
            For i = 1 To Len(SRG)
                Select Case Mid(SRG, i, 1)
                    Case "0", "1", "2", "3", "4", "5", "6", "7", "8", "9"
                    Case Else
                        ANS = False
                End Select
            Next

        Else
            For i = 2 To Len(SRG)
                Select Case Mid(SRG, i, 1)
                    Case "0", "1", "2", "3", "4", "5", "6", "7", "8", "9"
                    Case "A", "B", "C", "D", "E", "F"
                    Case Else : ANS = False
                End Select
            Next

        End If

        If ANS = False Then NrmCnst = "" : Exit Function

        ' If the constant is also a valid address for NrmIOAdr, its normalized form is returned;
        ' otherwise the checked text comes back as is. Example: "M1F" becomes "M01F", while "$1A",
        ' "123" and the five-character "M1234" are returned unchanged.
        SRG2 = NrmIOAdr(SRG)
        If SRG2 = "" Then NrmCnst = SRG : Exit Function
        NrmCnst = SRG2
    End Function

    Public Function NrmIOAdr(SRG As String) As String
        Dim r As Integer
        Dim ANS As Boolean, CHR As String

        ' Accepts a prefix letter M, S, T, C or W in either case (stored uppercase), followed by
        ' one to three hex digits in either case. Input longer than four characters is rejected
        ' before the other checks.
        CHR = Mid(SRG, 1, 1)
        If Len(SRG) > 4 Then
            NrmIOAdr = ""
            Exit Function
        End If
        ANS = True
        Select Case CHR
            Case "m" : CHR = "M"
            Case "s" : CHR = "S"
            Case "t" : CHR = "T"
            Case "c" : CHR = "C"
            Case "w" : CHR = "W"
            Case "M", "S", "T", "C", "W"
            Case Else : ANS = False
        End Select

        If ANS = False Then NrmIOAdr = "" : Exit Function
        If Mid(SRG, 2) = "" Then NrmIOAdr = "" : Exit Function
        ANS = True
        For r = 2 To Len(SRG)
            Select Case Mid(SRG, r, 1)
                Case "0", "1", "2", "3", "4", "5", "6", "7", "8", "9"
                Case "A", "B", "C", "D", "E", "F"
                Case "a", "b", "c", "d", "e", "f"
                Case Else : ANS = False
            End Select
        Next
        If ANS = False Then NrmIOAdr = "" : Exit Function
        ' Hex drops leading zeros and returns uppercase digits, and Right pads the result to
        ' exactly three digits. Example: "m1f" gives Hex "1F", then "001F", then "01F", so the
        ' result is "M01F". Likewise, "S0" gives "S000".
        NrmIOAdr = CHR & Right("00" & Hex("&H" & Mid(SRG, 2)), 3)
    End Function

    Public Function TestHex3Chars7FF(SRG As String) As Boolean
        ' After stdLibrary.TestHex3Chars accepts the text, its value must be at most &H7FF (2047).
        TestHex3Chars7FF = False
        If stdLibrary.TestHex3Chars(SRG) = False Then Exit Function
        If Val("&H" & SRG) > 2047 Then Exit Function
        TestHex3Chars7FF = True
    End Function

    Public Function TestHexNChars7FF(SRG As String) As Boolean
        ' Unlike the three-character tests, this only checks that the text is not empty and that
        ' Val reads it as hex at no more than 2047. The individual characters are not checked
        ' here.
        TestHexNChars7FF = False
        If Len(SRG) = 0 Then Exit Function
        If Val("&H" & SRG) > 2047 Then Exit Function
        TestHexNChars7FF = True
    End Function

    Public Function TestHex3Chars07F(SRG As String) As Boolean
        ' Works like TestHex3Chars7FF, but with an upper limit of &H7F (127).
        TestHex3Chars07F = False
        If stdLibrary.TestHex3Chars(SRG) = False Then Exit Function
        If Val("&H" & SRG) > 127 Then Exit Function
        TestHex3Chars07F = True
    End Function

    Public Function NrmIOAdr2(SRG As String) As String
        Dim ANS As String
        ' Normalizes with NrmIOAdr, then applies a range per prefix: M and W up to 7FF, and S, T
        ' and C up to 07F. Example: "s80" normalizes to "S080", but &H80 is 128, so the result is
        ' "".
        ANS = NrmIOAdr(SRG)
        If ANS = "" Then NrmIOAdr2 = "" : Exit Function
        Select Case Mid(ANS, 1, 1)
            Case "M"
                If TestHex3Chars7FF(Mid(ANS, 2)) = True Then
                    NrmIOAdr2 = ANS
                    Exit Function
                Else
                    NrmIOAdr2 = ""
                    Exit Function
                End If
            Case "S"
                If TestHex3Chars07F(Mid(ANS, 2)) = True Then
                    NrmIOAdr2 = ANS
                    Exit Function
                Else
                    NrmIOAdr2 = ""
                    Exit Function
                End If
            Case "T"
                If TestHex3Chars07F(Mid(ANS, 2)) = True Then
                    NrmIOAdr2 = ANS
                    Exit Function
                Else
                    NrmIOAdr2 = ""
                    Exit Function
                End If
            Case "C"
                If TestHex3Chars07F(Mid(ANS, 2)) = True Then
                    NrmIOAdr2 = ANS
                    Exit Function
                Else
                    NrmIOAdr2 = ""
                    Exit Function
                End If
            Case "W"
                If TestHex3Chars7FF(Mid(ANS, 2)) = True Then
                    NrmIOAdr2 = ANS
                    Exit Function
                Else
                    NrmIOAdr2 = ""
                    Exit Function
                End If
            Case Else
                NrmIOAdr2 = ""
                Exit Function
        End Select

    End Function
    '　コンバイン条件初期化
    Public Sub InitCnvCdt()
        ' Resets the global conversion conditions to their defaults: target "C言語", no conversion
        ' options, OptLad "1" and an empty memo.
        gCnvCdt.MPU = "C言語"
        gCnvCdt.CnvOpt = ""
        gCnvCdt.OptLad = "1"
        gCnvCdt.Memo = ""
    End Sub

    '　コメントメッセージ操作系
    '　　コメント操作系で１）コメント取得系を行う
    Public Function GetCmnt(ADDRESS As String) As String
        ' The default result is gLenCmnt spaces, so an address with no comment still fills its
        ' column. Only the first gLastCmntList entries are searched, both addresses are trimmed
        ' before comparing, and the first match wins when an address repeats.
        GetCmnt = Space(gLenCmnt)
        Dim i As Integer
        For i = 0 To gLastCmntList - 1
            If Trim(ADDRESS) = Trim(gCmntList(i).Addr) Then GetCmnt = gCmntList(i).Cmnt : Exit For
        Next
    End Function

    '　　印刷データのアドレスを正規化して返す

    Public Function GetTxtIO(ADDRESS As String) As String
        ' Appending gLenTxtIO spaces and then cutting at gLenTxtIO gives a fixed width: longer
        ' addresses are truncated and shorter ones are space-filled.
        GetTxtIO = Mid(ADDRESS & Space(gLenTxtIO), 1, gLenTxtIO)
    End Function

    Public Sub ErrMsg(ERRCODE As Integer)
        Dim ERRMSG As String
        ' Unlisted codes, including gaps such as 110, fall through to the Case Else fatal-error
        ' text.
        Select Case ERRCODE
            Case 1   '←致命的なエラー
                ERRMSG = "・予期しないエラー(重度)が発生しました。"
            Case 2   '←軽度なエラー
                ERRMSG = "・予期しないエラー(軽度)が発生しました。"
            Case 101 : ERRMSG = "・シンボルが壊れています。"
            Case 102 : ERRMSG = "・接続要素が壊れています。"
            Case 103 : ERRMSG = "・接続要素が壊れています。"
            Case 104 : ERRMSG = "・シンボルが壊れています。"
            Case 105 : ERRMSG = "・接続要素が壊れています。"
            Case 106 : ERRMSG = "・接続要素が壊れています。"
            Case 107 : ERRMSG = "・接続要素が壊れています。"
            Case 108 : ERRMSG = "・接続要素が壊れています。"
            Case 109 : ERRMSG = "・左母線が壊れています。"
            Case 111 : ERRMSG = "・不要なＩ／Ｏ番号があります。"
            Case 112 : ERRMSG = "・接点のＩ／Ｏ番号に誤りがあります。"
            Case 113 : ERRMSG = "・コイルのＩ／Ｏ番号に誤りがあります。"
            Case 120 : ERRMSG = "・回路が壊れています。"
            Case 121 : ERRMSG = "・回路接続に誤りがあるか、仕様上の制約により変換できません。"
            Case 122 : ERRMSG = "・回路がないか、回路接続に誤りがあります。"
            Case 123 : ERRMSG = "・コイルがないか、誤った位置にあります。"
            Case 124 : ERRMSG = "・［ＭＣＳ］に不要なコイル、線が接続されています。"
            Case 125 : ERRMSG = "・コイルのＩ／Ｏ番号に誤りがあるか、［ＭＣＲ］［ＥＮＤ］と接点が一緒にあります。"
            Case 126 : ERRMSG = "・同一回路内に、［ＭＣＲ］［ＥＮＤ］と他のコイルが共存しています。"
            Case 127 : ERRMSG = "・コイル接続に誤りがあります。"
            Case 128 : ERRMSG = "・コイルが左母線と直結しています。"
            Case 129 : ERRMSG = "・同一回路内に、［ＭＣＲ］［ＥＮＤ］と他のコイルが共存しています。"

            Case 200 : ERRMSG = "・ラダー図がありません。"
            Case 201 : ERRMSG = "・Ｉ／Ｏ番号、または設定値、引数に誤りがあります。"
            Case 202 : ERRMSG = "・命令語の組み合わせが正しくありません。"
            Case 203 : ERRMSG = "・必要な接点がないか、不要な接点があります。"
            Case 204 : ERRMSG = "・［ＭＣＳ］と［ＭＣＲ］が対になっていません。"
            Case 205 : ERRMSG = "・［ＥＮＤ］がないか、正しい位置にありません。"
            Case 206 : ERRMSG = "・カウンタが２重コイルになっているか、カウンタと［ＣＬＲ］が対になっていません。"
            Case 207 : ERRMSG = "・タイマが２重コイルになっています。"
            Case 208 : ERRMSG = "・コイルが２重コイルになっています。"

            Case 301 : ERRMSG = "・指定された変換言語(モデル)ではサポートしていないＩ／Ｏ番号(Ｍ,Ｓ)を使用しています。" 'Ｅ＿ＩＯ＿ＭＯＤＥＬ 

            Case Else : ERRMSG = "・致命的なエラーが発生しました。"
        End Select
        ' Str puts a leading space before non-negative codes. The box shows the Information icon
        ' and an OK button, with the application's product name as its title.
        MsgBox("エラー " & Str(ERRCODE) & vbCrLf & vbCrLf & ERRMSG, MsgBoxStyle.Information + vbOKOnly, My.Application.Info.ProductName)
    End Sub

End Module
