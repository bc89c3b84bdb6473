''' <summary>
''' Drives the ladder form's comment menus end to end through shared test helpers. The first test
''' adds one I/O comment in the comment window, abandons a second entry, and exports, then imports a
''' file and reads the private lblCmnt labels by reflection to see the comments on screen. The
''' second test saves a program comment, starts a new program, reopens the saved file and expects
''' the comment back.
''' </summary>
Public Class CmntTests
    <Fact>
    Public Sub IOCommentsExportAndImport()
        NewProgram()
        AddRung("M1", "M10")
        Dim csv = TempPath("ｺﾒﾝﾄ.csv")
        Click(F.mnuEditCmnt,
              Sub(d As frmCmnt)
                  d.mnuEditIns.PerformClick()
                  d.mnuEditIns.PerformClick()
                  d.mnuEditExport.PerformClick()
                  d.Close()
              End Sub,
              Sub(d As frmInput)
                  d.txtAddr.Text = "m1"
                  d.txtCmnt.Text = "START"
                  d.cmdOK.PerformClick()
              End Sub,
              Sub(d As frmInput)
                  ' Escape in a text box closes the entry dialog with nothing added.
                  d.txtAddr.Text = "m2"
                  Send(d.txtCmnt, &H100, Keys.Escape)
              End Sub,
              csv)
        ' Only the first entry reaches the file: the address is written as M001 and the comment is
        ' padded with spaces.
        Assert.Equal({"M001,START       "}, IO.File.ReadAllLines(csv))
        ' A blank line between two lines is passed over.
        IO.File.WriteAllText(csv, "M1,START" & vbCrLf & vbCrLf & "M10,LAMP" & vbCrLf)
        Click(F.mnuEditCmnt,
              Sub(d As frmCmnt)
                  d.mnuEditImport.PerformClick()
                  d.Close()
              End Sub,
              csv, "")
        Dim cmnt = CType(GetType(frmLadder).GetField("lblCmnt", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(F), Label())
        Assert.Equal("START", cmnt(0).Text.Trim())
        ' Index 6 is the rightmost cell of the first row, where the rung's M10 output shows its
        ' comment.
        Assert.Equal("LAMP", cmnt(6).Text.Trim())
    End Sub

    <Fact>
    Public Sub ProgramCommentIsSavedWithTheProgram()
        NewProgram()
        Click(F.mnuEditPrgCmnt)
        Dim window = Global.ldcv2.My.MyProject.Forms.frmPrgCmnt
        window.mnuEditEdit.PerformClick()
        Type(window.txtPrgCmnt, "ﾎﾟﾝﾌﾟ" & vbCr & "ﾀﾝｸ")
        Dim file = TempPath("ｺﾒﾝﾄ.lad")
        Click(F.mnuFileSaveAs, file)
        Click(F.mnuFileNew)
        Click(F.mnuFileOpen, file)
        Click(F.mnuEditPrgCmnt)
        window = Global.ldcv2.My.MyProject.Forms.frmPrgCmnt
        ' Line breaks typed as CR come back as CRLF, and the loaded text ends with one more CRLF.
        Assert.Equal("ﾎﾟﾝﾌﾟ" & vbCrLf & "ﾀﾝｸ" & vbCrLf, window.txtPrgCmnt.Text)
        window.Close()
    End Sub
End Class
