' Holds the state for a ladder-program editor form, including program cells, clipboard buffers,
' screen and simulation grids, and cursor and view rows. On load it clears the global input-box
' addresses, docks the scrollbar, sets the row limit, builds the screen and turns comment display
' on. It then calls SubFileNew, which resets everything to an empty program and redraws.
Option Strict Off
Option Explicit On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmLadder
    Inherits System.Windows.Forms.Form

    Dim imgSym() As PictureBox
    Dim imgLower() As PictureBox
    Dim imgLowerL() As PictureBox
    Dim imgSymL() As PictureBox
    Dim imgSymR() As PictureBox
    Dim imgLeft() As PictureBox
    Dim lblLineNo() As Label
    Dim lblIONo() As Label
    Dim lblCmnt() As Label
    Dim lblKeikachi() As Label

    ' Ladder Prg
    Dim mLadPrg(6, gFixLadPrgY) As uRealLadCell
    ''' <summary>
    ''' Filled through the reference argument of InitLadPrg in SubFileNew.
    ''' </summary>
    Dim mLastLadPrg As Integer

    Dim mViewLadPrg As Integer
    Dim mCsrLadPrg As Integer
    ''' <summary>
    ''' SubFileNew sets this to -1, while the cursor and view rows start at 0.
    ''' </summary>
    Dim mSelLadPrg As Integer

    Dim mAsmPrg(gMaxAsmPrg) As String
    Dim mLastAsmPrg As Integer

    Dim mEditMode As Integer


    ' Ladder Edit Cell Buffer
    Dim mLadClp(6, gMaxLadClpY) As uRealLadCell
    Dim mLastLadClp As Integer


    Dim mCellClp_Sym As String
    Dim mCellClp_Left As String
    Dim mCellClp_Right As String
    Dim mCellClp_Addr As String

    Dim mRealLadScr(6, 6) As uRealLadCell
    Dim mEditBuf(6, 6) As uRealLadCell

    Dim mImgLadScr(6, 6) As uImgLadCell
    Dim mSimScr(6, 6) As uImgLadCell

    Dim mSimFlag As Integer
    Dim mSimScan As Integer

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub FrmLadder_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' デザイナ実行時以外のコマンド
        ' 最大行数設定

        gAddrOfSetResInpBox = ""
        gAddrOfTKInpBox = ""
        gAddrOfCKInpBox = ""

        VsbLadScr.Dock = DockStyle.Right
        InitCdtVal()

        ' Set before CreateLadScr and SubFileNew, which passes this limit to InitLadPrg.
        gMaxLadPrgY = gFixLadPrgY

        Call CreateLadScr()

        mnuDispCmntOn.Checked = True
        mnuDispCmntOff.Checked = False

        gCngLadPrgFlag = False

        'File New
        Call SubFileNew()

    End Sub

    ''' <summary>
    ''' Clears the program and comment, sets the default file name, moves to the top row in read
    ''' mode and stops the simulation. DspLadPrg runs last so it draws the reset state.
    ''' </summary>
    Private Sub SubFileNew()
        ' Edit Ladder Prg
        Call stdOthers.InitLadPrg(mLadPrg, gMaxLadPrgY, mLastLadPrg)
        ' Prg Comment
        gPrgCmnt = ""
        gLastCmntList = 0

        ' Ladder file name
        gNowLadFileName = gFileNameDefault & ".lad"

        ' Screen Line Setting
        mCsrLadPrg = 0
        mViewLadPrg = 0
        mSelLadPrg = -1

        ' Edit Mode : Read
        Call CngEditMode(0)

        ' Sim Mode
        mSimFlag = 0

        ' Cleared after the reset steps so the new empty program starts as unchanged.
        gCngLadPrgFlag = False

        Call DspLadPrg()
    End Sub
End Class
