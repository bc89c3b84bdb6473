''' <summary>
''' Holds the editor's application-wide size limits, display symbols, record structures and shared
''' mutable values. Because it is a Module, every member is Shared and reachable from anywhere in
''' the project without qualification. The comment table gCmntList works together with
''' gLastCmntList, which marks the next free slot in it.
''' </summary>
Module stdDecl
    Public Const gSupportURL As String = "https://www.vendor.example/ldcv/"
    ''' <summary>
    ''' Valid slots in gCmntList run from 0 through gMaxCmntList, so this value must not exceed 2432
    ''' when an entry is written there.
    ''' </summary>
    Public gLastCmntList As Integer '次に追加できるコメントの位置
    Public Const gMaxScrX As Integer = 6  'パネルの最大横サイズ
    Public Const gMaxScrY As Integer = 6  'パネルの最大縦サイズ
    Public Const gFixLadPrgY As Integer = 1023 '現バージョンではグローバル宣言だが、将来は、configから代入
    ''' <summary>
    ''' Integer fields start at 0, so this holds 0 until some code assigns it; nothing here copies
    ''' gFixLadPrgY into it.
    ''' </summary>
    Public gMaxLadPrgY As Integer '現バージョンでは固定値 (1023) だが、将来は、configから代入
    Public Const gMaxLadClpY As Integer = 1023 'とりあえず1023で
    Public Const gMaxCmntList As Integer = 2432
    Public Const gLenCmnt As Integer = 12 '12文字
    Public gAddrOfCmntInpBox As String
    Public gCmntOfCmntInpBox As String
    Public Const gMaxILPrg As Integer = 12276
    ''' <summary>
    ''' 12276 equals 1023 × 12, which is gFixLadPrgY times the 12-character cell width.
    ''' </summary>
    Public Const gMaxTextLadPrg As Integer = 12276
    ''' <summary>
    ''' 32767 is Int16.MaxValue.
    ''' </summary>
    Public Const gMaxAsmPrg As Integer = 32767 'ラダープログラムを命令列に変換したときの最大行数。
    Public Const gFileNameDefault As String = "未定義"
    Public Const gILPrgCmnt As String = "*"  'ニーモニック列に書かれたコメントの場合、行頭に書く文字
    Public gPrgCmnt As String
    Public Const gFileNameClip As String = "temp.clp" 'コピー用クリップボード
    ''' <summary>
    ''' uCnvCdt is a Structure, so assigning this global to a local makes a copy, and edits to that
    ''' copy leave the global unchanged.
    ''' </summary>
    Public gCnvCdt As uCnvCdt
    Public gNowAsmFileName As String  'asmプログラムのファイル名
    Public gCngLadPrgFlag As Boolean 'ラダープログラムに変更があったかどうか
    Public gNowLadFileName As String  'ラダープログラムのファイル名
    Public Const gLenTxtIO As Integer = 12 '12文字
    Public Const gMaxMonList As Integer = 31
#Region "入力文字リスト"
    Public gAddrOfTKInpBox As String
    ''' <summary>
    ''' UInt16 limits each stored value to 0 through 65535.
    ''' </summary>
    Public gDataOfTKInpBox As UInt16
    Public gAddrOfCKInpBox As String
    Public gDataOfCKInpBox As UInt16
    Public gAddrOfWDInpBox As String
    Public gDataOfWDInpBox As UInt16
#End Region

    ''' <summary>
    ''' Every symbol string is exactly 12 characters wide, matching gLenTxtIO, so grid cells stay
    ''' aligned.
    ''' </summary>
    Public Const gTxtSymA As String = "----| |-----" 'ＡＢＣＳＬＳＱ用
    Public Const gTxtSymB As String = "----|/|-----"
    Public Const gTxtSymC As String = "----( )     "
    Public Const gTxtSymL As String = "------------"
    Public Const gTxtSymS As String = "            "
    Public Const gTxtSymQ As String = "????????????"


    Structure uCnvCdt
        Dim MPU As String 'CPU種類
        Dim OptLad As String 'オプション変数用ラベル設定ファイル
        Dim CnvOpt As String 'オプション
        Dim Memo As String '覚え書き
    End Structure
#Region "ILプログラムファイル用"
    Structure uILLine '1行の内容
        Dim IL As String 'プログラムテキスト
        Dim Last As Integer '最後につけられたコメント番号 gIllegal対応
    End Structure
#End Region '----------------------------------------------------------------------------

#Region "ＡＢＣＳＬＳＱプログラム用"
    'ラダープログラムを一次的に格納する部分の構造体
    Structure uStrLadLine '1行の内容
        Dim QLine As String 'プログラムテキスト
        Dim Last As Integer '最後につけられたコメント番号　8YC 0c6 gIllegal対応
    End Structure

    'Q,L,N,Eなど動的変数定義用構造体
    'Q,L,Nコマンドにはデータキーもあり
    Structure uImgLadCell 'コメント 0c11 Addr追加
        Dim Sym As String
        Dim Left As String
        Dim Low As String
        Dim Addr As String 'アドレス表示追加
        Dim CsrX As Integer
        Dim CsrY As Integer
    End Structure

    Structure uPrnLadCell 'コメント
        Dim Sym As String
        Dim Up As String
        Dim Cross As String
        Dim Down As String
        Dim Addr As String 'アドレス表示追加
    End Structure

    Structure uRealLadCell 'コメント 0c11 Addr追加
        Dim Sym As String
        Dim Up As String
        Dim Down As String
        Dim Left As String
        Dim Right As String
        Dim Addr As String 'アドレス表示追加
        Dim CsrX As Integer
        Dim CsrY As Integer
        Dim Code As Integer 'セルに置かれた命令がプログラムのどこにあるかを特定するための値。1023文字　10進数なので４桁対応
    End Structure
#End Region '------------------------------------------------------------------------

#Region "コメント用"
    Structure uCmntCell
        Dim Addr As String 'アドレス
        Dim Cmnt As String  'コメント
    End Structure

    ''' <summary>
    ''' VB array bounds are inclusive, so this declares 2433 entries, indexed 0 to 2432.
    ''' </summary>
    Public gCmntList(gMaxCmntList) As uCmntCell 'コメントリスト作成

    ''' <summary>
    ''' Without explicit values, Read is 0, Change is 1 and Insert is 2.
    ''' </summary>
    Enum gMode  'ProcessDataで使用するモード
        Read  'プログラムをメモリーへ読み込む
        Change  'コメントや空白の挿入/削除時、メモリ内だけ更新
        Insert  'アドレス番号が動的に変わる場合（～、（i）（d）、（i）（d）ダウン、非実行時すべてのE,Iセットリセット）
    End Enum
#End Region

#Region "Reserve ResetおよびSet　Reset用 0d1"
    Public gAddrOfSetResInpBox As String 'インプットボックス入力用、SetResetコマンドの計算対象
    ''' <summary>
    ''' A Boolean defaults to False until the input box sets it.
    ''' </summary>
    Public gDataOfSetResInpBox As Boolean 'セット＆リセット用インプットボックスでユーザーが指定した値
#End Region
#Region "モニタ用"
    ''' <summary>
    ''' Monitor comments get 20 characters, which is wider than the 12-character gLenCmnt.
    ''' </summary>
    Public Const gLenMonCmnt As Integer = 20 '20文字
#End Region
End Module
