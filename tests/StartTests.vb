''' <summary>
''' Checks the main window as it first appears, with an empty program, and the About box, whose
''' product name and version come from the assembly's attributes.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub MainWindowStartsWithEmptyProgram()
        ' A new default instance, as the start creates it.
        Global.ldcv2.My.MyProject.Forms.frmLadder = Nothing
        F.Show()
        Assert.Equal("未定義.lad - LD Cv2! [ ﾗﾀﾞｰ図 ]読出ﾓｰﾄﾞ", F.Text)
        Assert.Equal("0", F.Controls("lblLineNo0").Text)
        Assert.Equal(Drawing.Color.Cyan, LineNoColor(0))
        Assert.Equal("", F.Controls("lblLineNo1").Text)
    End Sub

    <Fact>
    Public Sub AboutBoxShowsProductAndVersion()
        Dim product = "", version = ""
        Click(F.mnuHelpAbout,
              Sub(d As frmAbout)
                  product = d.lblProductName.Text
                  version = d.lblVersion.Text
                  d.cmdOK.PerformClick()
              End Sub)
        Dim asm = GetType(frmLadder).Assembly
        Assert.Contains(asm.GetCustomAttributes(GetType(Reflection.AssemblyProductAttribute), False).Cast(Of Reflection.AssemblyProductAttribute).Single().Product, product)
        ' The version shows only major and minor numbers, after two spaces.
        Assert.Equal("  Version " & asm.GetName().Version.Major & "." & asm.GetName().Version.Minor, version)
    End Sub
End Class
