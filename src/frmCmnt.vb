' Edits the program's I/O comments as list-box entries in the form "address-comment", such as
' "X001-abc", with a four-character address, a dash and the comment text. On load the global
' gCmntList array is copied into the list, and it is written back only when the form closes, so
' every menu action edits the list alone. Each action that changes the list sets gCngLadPrgFlag.
' Insert and change open frmInput modally and read the result from gAddrOfCmntInpBox and
' gCmntOfCmntInpBox; an empty address leaves the list unchanged. Import and export move the same
' pairs through a CSV file.
Imports System.ComponentModel

Public Class frmCmnt
    ''' <summary>
    ''' The title and IME setting are applied before the list is filled from gCmntList.
    ''' </summary>
    Private Sub FrmCmnt_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Text = My.Application.Info.ProductName & " [ I/Oｺﾒﾝﾄ ]"
        lstCmnt.ImeMode = ImeMode.Off
        Call CopyCmntAryToCmntCtrl()
    End Sub
    Private Sub MnuCloseClose_Click(sender As Object, e As EventArgs) Handles mnuCloseClose.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Copying back here is the only path by which edits reach gCmntList, so closing is what
    ''' commits them.
    ''' </summary>
    Private Sub frmCmnt_Closing(sender As Object, e As CancelEventArgs) Handles MyBase.Closing
        CopyCmntCtrlToCmntAry()
    End Sub
    Private Sub MnuEditIns_Click(sender As Object, e As EventArgs) Handles mnuEditIns.Click
        ' For a new entry the address box is editable and both boxes start empty, unlike in the
        ' change action.
        frmInput.txtAddr.TabStop = True
        frmInput.txtAddr.ReadOnly = False
        frmInput.txtAddr.Enabled = True
        frmInput.txtCmnt.TabStop = True
        frmInput.txtCmnt.ReadOnly = False
        frmInput.txtCmnt.Enabled = True
        frmInput.txtAddr.Text = ""
        frmInput.txtCmnt.Text = ""
        frmInput.ShowDialog()

        If gAddrOfCmntInpBox <> "" Then
            For i As Integer = 0 To lstCmnt.Items.Count - 1
                ' Only the first four characters are compared, so an address that is already
                ' listed is rejected whatever its comment says.
                If gAddrOfCmntInpBox = Mid(lstCmnt.Items(i), 1, 4) Then
                    Call MsgBox("コメントはすでに登録されています。", MsgBoxStyle.Exclamation, Me.ProductName)
                    Exit Sub
                End If
            Next
            gCngLadPrgFlag = True
            lstCmnt.Items.Add(gAddrOfCmntInpBox & "-" & gCmntOfCmntInpBox)
        End If
    End Sub

    Private Sub MnuEditCng_Click(sender As Object, e As EventArgs) Handles mnuEditCng.Click
        If lstCmnt.Items.Count = 0 Then
            Call MsgBox("コメントはありません。", MsgBoxStyle.Exclamation, Me.ProductName)
            Exit Sub
        End If
        If lstCmnt.SelectedIndex = -1 Then
            Call MsgBox("変更対象を選択してください。", MsgBoxStyle.Exclamation, Me.ProductName)
            Exit Sub
        End If

        ' Mid(s,6) skips the four-character address and the dash, so "X001-abc" gives "abc".
        frmInput.txtAddr.Text = Mid(lstCmnt.SelectedItem, 1, 4)
        frmInput.txtCmnt.Text = Mid(lstCmnt.SelectedItem, 6)

        ' The address is locked because a change edits only the comment, and the entry keeps its
        ' address key.
        frmInput.txtAddr.TabStop = False
        frmInput.txtAddr.ReadOnly = True
        frmInput.txtAddr.Enabled = False
        frmInput.txtCmnt.TabStop = True
        frmInput.txtCmnt.ReadOnly = False
        frmInput.txtCmnt.Enabled = True
        ' The index is saved so that the edited entry can be put back at the same position in the
        ' list.
        Dim tmp As Integer = lstCmnt.SelectedIndex

        frmInput.ShowDialog()
        If gAddrOfCmntInpBox <> "" Then
            gCngLadPrgFlag = True
            ' The old entry is removed and the new one is inserted at the saved index, so the
            ' order of the list is kept.
            lstCmnt.Items.RemoveAt(lstCmnt.SelectedIndex)
            lstCmnt.Items.Insert(tmp, gAddrOfCmntInpBox & "-" & gCmntOfCmntInpBox)
        End If
    End Sub

    Private Sub MnuEditDel_Click(sender As Object, e As EventArgs) Handles mnuEditDel.Click
        If lstCmnt.Items.Count = 0 Then
            Call MsgBox("コメントはありません。", MsgBoxStyle.Exclamation, Me.ProductName)
            Exit Sub
        End If

        If lstCmnt.SelectedIndex = -1 Then
            Call MsgBox("削除対象を選択してください。", MsgBoxStyle.Exclamation, Me.ProductName)
            Exit Sub
        End If
        gCngLadPrgFlag = True
        lstCmnt.Items.RemoveAt(lstCmnt.SelectedIndex)
    End Sub

    Private Sub MnuEditClearAll_Click(sender As Object, e As EventArgs) Handles mnuEditClearAll.Click
        If lstCmnt.Items.Count = 0 Then
            Call MsgBox("コメントはありません。", MsgBoxStyle.Exclamation, Me.ProductName)
            Exit Sub
        End If

        Dim userAns As Integer
        userAns = MsgBox("全コメントを消去します。", MsgBoxStyle.OkCancel + MsgBoxStyle.Exclamation, Me.ProductName)
        ' MsgBox returns a MsgBoxResult, and Cancel leaves the list and the change flag untouched.
        If userAns = MsgBoxResult.Ok Then
            lstCmnt.Items.Clear()
            gCngLadPrgFlag = True
        End If
    End Sub

    Private Sub MnuEditSpecial_Click(sender As Object, e As EventArgs) Handles mnuEditSpecial.Click
        Dim i As Integer = 0
        ' i advances only when nothing was removed, because RemoveAt shifts the next entry down
        ' into index i, and that entry must still be tested.
        While i < lstCmnt.Items.Count
            If lstCmnt.Items(i).ToString().Substring(0, 1) = "S" Then
                lstCmnt.Items.RemoveAt(i)
            Else
                i += 1
            End If
        End While
        ' After the old "S" entries are removed, this fixed set is appended, so running the action
        ' twice gives no duplicates.
        lstCmnt.Items.Add("S000-ﾀｲﾏｷｼﾞｭﾝCLK ")
        lstCmnt.Items.Add("S010-1ｽｷｬﾝﾊﾝﾃﾝ   ")
        lstCmnt.Items.Add("S011-10ｽｷｬﾝﾊﾝﾃﾝ  ")
        lstCmnt.Items.Add("S012-100ｽｷｬﾝﾊﾝﾃﾝ ")
        lstCmnt.Items.Add("S013-1000ｽｷｬﾝﾊﾝﾃﾝ")
        lstCmnt.Items.Add("S014-10E4ｽｷｬﾝﾊﾝﾃﾝ")
        lstCmnt.Items.Add("S01E-ｳﾝﾃﾝ1ｽｷｬﾝON ")
        lstCmnt.Items.Add("S01F-ｼﾞｮｳｼﾞON    ")
        lstCmnt.Items.Add("S020-DIF (M)     ")
        lstCmnt.Items.Add("S02D-CF1(<)      ")
        lstCmnt.Items.Add("S02E-CF2(>)      ")
        lstCmnt.Items.Add("S02F-CF3(=)      ")
        lstCmnt.Items.Add("S030-WLDA (W)    ")
        lstCmnt.Items.Add("S031-WLDA#       ")
        lstCmnt.Items.Add("S032-WLDB (W)    ")
        lstCmnt.Items.Add("S033-WLDB#       ")
        lstCmnt.Items.Add("S034-WSTA (W)    ")
        lstCmnt.Items.Add("S035-WSTB (W)    ")
        lstCmnt.Items.Add("S036-WADD        ")
        lstCmnt.Items.Add("S037-WSUB        ")
        lstCmnt.Items.Add("S038-WAND        ")
        lstCmnt.Items.Add("S039-WOR         ")
        lstCmnt.Items.Add("S03A-WNOT        ")
        lstCmnt.Items.Add("S03B-WCMP        ")
        lstCmnt.Items.Add("S03C-WSWAP       ")
        lstCmnt.Items.Add("S03D-WNEG        ")
        lstCmnt.Items.Add("S03E-WMUL        ")
        lstCmnt.Items.Add("S03F-WDIV        ")
        gCngLadPrgFlag = True
    End Sub
    Private Sub MnuEditImport_Click(sender As Object, e As EventArgs) Handles mnuEditImport.Click
        On Error GoTo ErrorHandle
        'ファイル名の取得
        Dim finsp As String = GetOpenFileName("CSV形式(*.csv)|*.csv|すべてのﾌｧｲﾙ(*.*)|*.*", My.Application.Info.ProductName & " [ I/Oｺﾒﾝﾄをﾌｧｲﾙから追加読込(ｲﾝﾎﾟｰﾄ) ]")
        If finsp = "" Then Exit Sub
        ' File number 1 is also used by export; every exit path below closes it.
        FileOpen(1, finsp, OpenMode.Input)
        If EOF(1) Then
            Call MsgBox("コメントデータがありません。", MsgBoxStyle.Exclamation, My.Application.Info.ProductName)
            FileClose(1)
            Exit Sub
        Else
            Call MsgBox("半角１２文字相当以外のコメントはカット(またはスペース追加)してインポートします。", MsgBoxStyle.Exclamation, Me.ProductName)
        End If

        Dim adr As String, cmnt As String, strinp As String

        ' At most gMaxCmntList lines are read, and blank lines count toward that limit.
        For i = 0 To gMaxCmntList - 1
            If EOF(1) Then Exit For

            strinp = LineInput(1)
            If Trim(strinp) = "" Then Continue For
            ' IndexOf is 0-based and Mid is 1-based, so for "X001,abc" IndexOf gives 4, the
            ' address is Mid(s,1,4) = "X001" and the comment is Mid(s,6) = "abc". Any other line
            ' with no comma makes the length -1, Mid raises an error, and ErrorHandle stops the
            ' import.
            adr = Mid(strinp, 1, strinp.IndexOf(","))
            cmnt = Mid(strinp, strinp.IndexOf(",") + 2)
            ' A line whose comment is blank is skipped without a message, whether or not it has an
            ' address.
            If Trim(adr) = "" And Trim(cmnt) = "" Then
            ElseIf Trim(cmnt) = "" Then
            Else
                ' An address for which NrmIOAdr returns an empty string stops the whole import,
                ' but entries already added stay in the list.
                If (NrmIOAdr(Trim(adr)) = "") Then
                    MsgBox("規定外のＩ／Ｏ番号 " & Trim(adr) & " があるため、インポートを打ち切ります。", MsgBoxStyle.Exclamation, My.Application.Info.ProductName)
                    FileClose(1)
                    Exit Sub
                End If

                adr = NrmIOAdr(Trim(adr))
                cmnt = TrmHan12(cmnt)
                ' An existing entry with the same address is replaced. Exit For is needed because
                ' the loop bound was fixed before RemoveAt shortened the list, and going on would
                ' index past its end.
                For j = 0 To lstCmnt.Items.Count - 1
                    If adr = Mid(lstCmnt.Items(j), 1, 4) Then
                        lstCmnt.Items.RemoveAt(j)

                        Exit For
                    End If
                Next

                ' Imported entries are appended at the end, so a replaced address moves from its
                ' old position to the bottom.
                lstCmnt.Items.Add(adr & "-" & cmnt)
                gCngLadPrgFlag = True
            End If
        Next
        FileClose(1)
        Exit Sub

ErrorHandle:
        Call MsgBox("ファイルがこわれているか、コメントファイルでないため、インポートを打ち切ります。", MsgBoxStyle.Exclamation, My.Application.Info.ProductName)
        FileClose(1)
        Exit Sub
    End Sub

    Private Sub MnuEditExport_Click(sender As Object, e As EventArgs) Handles mnuEditExport.Click
        On Error GoTo ErrorHandle
        '名前をつけて保存ダイアログボックスで、ファイル名を取得
        Dim fout As String = GetSaveFileName("CSV形式(*.csv)|*.csv|すべてのﾌｧｲﾙ(*.*)|*.*", My.Application.Info.ProductName & " [ I/Oｺﾒﾝﾄをﾌｧｲﾙへ書込(ｴｸｽﾎﾟｰﾄ) ]", gFileNameDefault)
        'キャンセルされた時は、空文字が返ります
        If fout = "" Then Exit Sub
        ' Opening for output creates or empties the file, so an empty list leaves an empty file.
        FileOpen(1, fout, OpenMode.Output)
        If lstCmnt.Items.Count = 0 Then GoTo ExitPoint

        For i As Integer = 0 To lstCmnt.Items.Count - 1
            ' Each line is written as "address,comment", the layout that import parses, so
            ' exported files can be imported again.
            Print(1, Mid(lstCmnt.Items(i), 1, 4) & "," & Mid(lstCmnt.Items(i), 6) & vbCrLf)
        Next
ExitPoint:
        FileClose(1)
        Exit Sub
ErrorHandle:
        Call MsgBox("コメント保存中に異常が発生しました。", MsgBoxStyle.Exclamation, Me.ProductName)
        FileClose(1)
    End Sub

    ''' <summary>
    ''' gLastCmntList holds the number of used slots; when it is zero the list is left empty.
    ''' </summary>
    Private Sub CopyCmntAryToCmntCtrl()
        lstCmnt.Items.Clear()
        For i As Integer = 0 To gLastCmntList - 1
            lstCmnt.Items.Add(gCmntList(i).Addr & "-" & gCmntList(i).Cmnt)
        Next
    End Sub

    ''' <summary>
    ''' Each entry is split at fixed positions, which relies on every entry having a four-character
    ''' address followed by a dash.
    ''' </summary>
    Private Sub CopyCmntCtrlToCmntAry()
        For i As Integer = 0 To lstCmnt.Items.Count - 1
            gCmntList(i).Addr = Mid(lstCmnt.Items(i), 1, 4)
            gCmntList(i).Cmnt = Mid(lstCmnt.Items(i), 6)
        Next

        ' The count is stored after the copy, so slots beyond it keep stale data but are no longer
        ' counted as used.
        gLastCmntList = lstCmnt.Items.Count
    End Sub

    ''' <summary>
    ''' When the dialog is not confirmed the function returns Nothing, which compares equal to "" in
    ''' Visual Basic string comparison, so callers treat it as a cancel.
    ''' </summary>
    Private Function GetOpenFileName(ByVal FILEFILTER As String, ByVal DLGTITLE As String) As String
        On Error Resume Next
        OpenFileDialog1.Title = DLGTITLE
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.Filter = FILEFILTER
        Dim result As System.Windows.Forms.DialogResult = OpenFileDialog1.ShowDialog()
        If result = System.Windows.Forms.DialogResult.OK Then
            GetOpenFileName = OpenFileDialog1.FileName
        End If
    End Function

    ''' <summary>
    ''' The default name is shown in the dialog, and a cancel returns Nothing in the same way as
    ''' GetOpenFileName.
    ''' </summary>
    Private Function GetSaveFileName(ByVal FILEFILTER As String, ByVal DLGTITLE As String, ByVal NAME As String) As String
        On Error Resume Next
        SaveFileDialog1.Title = DLGTITLE
        SaveFileDialog1.FileName = NAME
        SaveFileDialog1.Filter = FILEFILTER
        Dim result As System.Windows.Forms.DialogResult = SaveFileDialog1.ShowDialog()
        If result = System.Windows.Forms.DialogResult.OK Then
            GetSaveFileName = SaveFileDialog1.FileName
        End If
    End Function

    Private Sub LstCmnt_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstCmnt.SelectedIndexChanged

    End Sub
End Class
