Option Strict Off
Option Explicit On
''' <summary>
''' Output arrays are passed ByVal, but their elements are still written, so callers see the lines
''' and must size the arrays for all output.
''' </summary>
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
        Dim LADSCR(0 To 6, 0 To 6) As uRealLadCell
        Dim TXTLADSCR(0 To 6, 0 To 6) As uPrnLadCell
        Dim STRLADSCR(0 To 27) As uStrLadLine
        Dim CIRCSCR(0 To 98) As uILLine
        Dim I, SRCLADLINE, DSTLADLINE As Integer

        SRCLADLINE = 0
        DSTLADLINE = 0
        '回路スクラッチの初期化
        CIRCSCR(0).Last = 0
        '１プログラム行の変換，
        '１プログラム行はラダーでは最大２４行であるので
        '２４行以上の時も２４行だけ取り出す。２４行未満の時も２４行取り出す。
        Do While CopyLadPrgToLadScr(LADPRG, DSTLADLINE, LASTLADPRG, LADSCR)
            If Val(gCnvCdt.OptLad) = -1 Then
                CnvRealLadScrToTxt(LADSCR, TXTLADSCR)
                CnvTxtLadScrToStr(TXTLADSCR, STRLADSCR, SRCLADLINE)
                ' Element 0 holds the line count, so it must not exceed the 28 slots of STRLADSCR.
                For I = 0 To STRLADSCR(0).Last - 1
                    ' The "*" prefix marks ladder drawing lines, which CnvILPrgToILPrg later
                    ' strips or drops.
                    ILPRG(LASTILPRG) = "*" & STRLADSCR(I).QLine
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
                ' The error code comes from cell (0,0) of the scratch, and ERRLINE is the block's
                ' first ladder line. ILPRG keeps the lines already written, and LASTILPRG stays
                ' advanced past them.
                ERRCODE = LADSCR(0, 0).Code
                ERRLINE = SRCLADLINE
                CnvLadPrgToILPrg = False
                Exit Function
            End If
            ' The next block starts where this one ended, since DSTLADLINE is taken as one past
            ' its last line.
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
    Public Function CnvILPrgToAsmPrg(ByVal ILPRG() As String, ByRef LASTILPRG As Integer, ByVal ASMPRG() As String, ByRef LASTASMPRG As Integer)
        Dim WINCAPTION As String

        ' The caption is restored after the Select, which every branch reaches.
        WINCAPTION = frmLadder.Text
        'タイトルの設定
        frmLadder.Text = WINCAPTION & " - 実行中(変換)"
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
                ' An unknown MPU setting yields no output and False.
                LASTASMPRG = 0
                CnvILPrgToAsmPrg = False
        End Select
        frmLadder.Text = WINCAPTION
    End Function
    Private Function CnvILPrgToILPrg(ByVal ILPRG() As String, ByRef LASTILPRG As Integer, ByVal ASMPRG() As String, ByRef LASTASMPRG As Integer) As Boolean
        Dim DSTASMLINE, SRCILLINE As Integer

        DSTASMLINE = 0
        If gCnvCdt.CnvOpt = "-NH" Then
            ASMPRG(DSTASMLINE) = ""
        Else
            ASMPRG(DSTASMLINE) = "(" & My.Application.Info.ProductName.ToString & " " & Version() & " - " & gCnvCdt.MPU & ")"
        End If
        Inc(DSTASMLINE)
        '   ヘッダー出力
        For SRCILLINE = 0 To LASTILPRG - 1
            ' Any line starting with "*" is taken as ladder drawing and is kept, without the
            ' marker, only when OptLad is "-1".
            If Mid(ILPRG(SRCILLINE), 1, Len("*")) = "*" Then
                If gCnvCdt.OptLad = "-1" Then
                    ASMPRG(DSTASMLINE) = Mid(ILPRG(SRCILLINE), Len("*") + 1)
                    Inc(DSTASMLINE)
                End If
            Else
                ASMPRG(DSTASMLINE) = ILPRG(SRCILLINE)
                Inc(DSTASMLINE)
            End If
        Next 
        LASTASMPRG = DSTASMLINE
        CnvILPrgToILPrg = True
    End Function
    ''' <summary>
    ''' This overload writes only the ladder drawing as "*" lines, with no IL, and always returns
    ''' True.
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
                ILPRG(LASTILPRG) = "*" + STRLADSCR(I).QLine
                LASTILPRG = LASTILPRG + 1
            Next 
            ' DST carries the first line number of the next block into CnvTxtLadScrToStr.
            DST = SRC
        Loop 
        CnvLadPrgToILPrg = True
    End Function
    ''' <summary>
    ''' Works like the ladder-only overload, but the lines carry no "*" marker.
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
End Module
