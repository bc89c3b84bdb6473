' Edits the global conversion conditions in gCnvCdt through four controls, and reads or writes
' them as a line-based .cdt text file. Values are copied from gCnvCdt into the controls on load
' and after a successful read. They are copied back before saving and when the form closes. Both
' file handlers use file number 1 and close it on their error paths.
Imports System.ComponentModel

Public Class frmCondition
	'***************************************************************************
	' フォームロード
	'***************************************************************************
	Private Sub FrmCondition_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		' タイトルバーに製品名を表示する
		Me.Text = My.Application.Info.ProductName & " [ 変換条件 ]"

		' 変換条件をコントロールにコピー
		Call CopyCdtValToCdtCtrl()
	End Sub

	Private Sub MnuFileOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileOpen.Click
		Dim strFilename As String '     ファイル名称

		On Error GoTo ErrRtn

		' 開くファイル名を選択
		strFilename = GetOpenFileName("変換条件ﾌｧｲﾙ(*.cdt)|*.cdt|すべてのﾌｧｲﾙ(*.*)|*.*", "変換条件ﾌｧｲﾙを開く")
		' GetOpenFileName returns Nothing when the dialog is not confirmed, and VB string
		' comparison treats Nothing as equal to "", so cancelling leaves the conditions untouched.
		If "" = strFilename Then
			Exit Sub
		End If

		' ファイルオープン
		FileOpen(1, strFilename, OpenMode.Input)
		strFilename = LineInput(1)

		' The file must start with "#TYPE=CDT1" in any letter case, then hold MPU, OptLad, CnvOpt
		' and Memo in that order, one per line, ending with "#END".
		If "#TYPE=CDT1" = strFilename.ToUpper Then
			strFilename = LineInput(1)
			gCnvCdt.MPU = strFilename

			strFilename = LineInput(1)
			gCnvCdt.OptLad = strFilename

			strFilename = LineInput(1)
			gCnvCdt.CnvOpt = strFilename

			strFilename = LineInput(1)
			gCnvCdt.Memo = strFilename

			strFilename = LineInput(1)
			' The fields are already overwritten here, so a missing terminator falls through to
			' ErrRtn, which resets them and keeps no half-read file.
			If "#END" = strFilename.ToUpper Then
				FileClose(1)
				Call CopyCdtValToCdtCtrl()
				MsgBox("変換条件ファイルを読み込みました。", MsgBoxStyle.Information, Me.ProductName)
				Exit Sub
			End If
		End If
' Reached by any read error, a wrong header or a wrong terminator.
ErrRtn:
		Call InitCnvCdt()
		Call CopyCdtValToCdtCtrl()
		MsgBox("ファイルが壊れているか、変換条件ファイルではありません。" & vbCrLf & _
			   "(変換条件をリセットしました。必要に応じて、再設定または再読込してください。)", MsgBoxStyle.Exclamation, Me.ProductName)
		FileClose(1)
	End Sub

	Private Sub MnuFileSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileSaveAs.Click
		Dim strFilename As String '     ファイル名称

		On Error GoTo ErrRtn

		' Saves what is on screen rather than an older gCnvCdt, with CnvOpt upper-cased.
		Call CopyCdtCtrlToCdtVal()

		' 保存するファイル名を選択
		strFilename = GetSaveFileName("変換条件ﾌｧｲﾙ(*.cdt)|*.cdt|すべてのﾌｧｲﾙ(*.*)|*.*", "変換条件ﾌｧｲﾙを保存", "変換条件")
		If "" = strFilename Then
			Exit Sub
		End If

		' ファイルオープン
		FileOpen(1, strFilename, OpenMode.Output)
		PrintLine(1, "#TYPE=CDT1")
		PrintLine(1, gCnvCdt.MPU)
		PrintLine(1, gCnvCdt.OptLad)
		PrintLine(1, gCnvCdt.CnvOpt)
		PrintLine(1, gCnvCdt.Memo)
		PrintLine(1, "#END")
		FileClose(1)

		MsgBox("現在の変換条件を保存しました。", MsgBoxStyle.Information, Me.ProductName)
		Exit Sub
ErrRtn:
		MsgBox("現在の変換条件保存中に異常が発生しました。" & vbCrLf & _
			   "(今の操作で保存したファイルは、壊れていて読みだせない可能性があります。)", MsgBoxStyle.Exclamation, Me.ProductName)
		FileClose(1)
	End Sub

	Private Sub MnuFileClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileClose.Click
		Me.Close()
	End Sub

	''' <summary>
	''' Every close, by menu or window button, commits the control values to gCnvCdt.
	''' </summary>
	Private Sub frmCondition_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles Me.Closing
		Call CopyCdtCtrlToCdtVal()
	End Sub

	''' <summary>
	''' A failure under On Error Resume Next also ends with no Return, giving Nothing.
	''' </summary>
	Private Function GetOpenFileName(ByVal FILEFILTER As String, ByVal DLGTITLE As String) As String
		On Error Resume Next
		' コモンダイアログ表示用タイトル変数に「ファイルを開く」設定
		OpenFileDialog1.Title = DLGTITLE
		'オープンダイアログ初期表示ファイル名
		OpenFileDialog1.FileName = ""
		'オープンダイアログ表示用フィルター設定
		OpenFileDialog1.Filter = FILEFILTER
		' ダイアログを表示
		Dim fRc As System.Windows.Forms.DialogResult
		fRc = OpenFileDialog1.ShowDialog()
		' ダイアログでOKをクリックした場合
		If (fRc = System.Windows.Forms.DialogResult.OK) Then
			Return (OpenFileDialog1.FileName)
		End If
	End Function

	Private Function GetSaveFileName(ByVal FILEFILTER As String, ByVal DLGTITLE As String, ByVal NAME As String) As String
		On Error Resume Next
		' コモンダイアログ表示用タイトル変数に「ファイルを保存」設定
		SaveFileDialog1.Title = DLGTITLE
		'保存ダイアログ初期表示ファイル名
		SaveFileDialog1.FileName = NAME
		'保存ダイアログ表示用フィルター設定
		SaveFileDialog1.Filter = FILEFILTER
		' ダイアログを表示
		Dim fRc As System.Windows.Forms.DialogResult
		fRc = SaveFileDialog1.ShowDialog()
		' ダイアログでOKをクリックした場合
		If (fRc = System.Windows.Forms.DialogResult.OK) Then
			Return (SaveFileDialog1.FileName)
		End If
	End Function

	Private Sub CopyCdtValToCdtCtrl()
		cboMPU.Text = gCnvCdt.MPU
		' Val then CBool make any nonzero number checked, while non-numeric text gives 0 and
		' leaves the box unchecked.
		chkOptLad.Checked = CBool(Val(gCnvCdt.OptLad))
		txtCnvOpt.Text = gCnvCdt.CnvOpt
		TxtMemo.Text = gCnvCdt.Memo
	End Sub

	Private Sub CopyCdtCtrlToCdtVal()
		gCnvCdt.MPU = cboMPU.Text
		' Val of False gives 0, so an unchecked box stores "0", which maps back to unchecked on
		' load.
		gCnvCdt.OptLad = Trim(Val(chkOptLad.Checked))
		gCnvCdt.CnvOpt = txtCnvOpt.Text.ToUpper
		gCnvCdt.Memo = TxtMemo.Text
	End Sub

End Class
