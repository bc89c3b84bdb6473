Public Class frmAbout

    Private Sub FrmAbout_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.Text = My.Application.Info.ProductName.ToString & "[ﾊﾞｰｼﾞｮﾝ情報]"
        lblProductName.Text = My.Application.Info.Title.ToString & " " & My.Application.Info.ProductName.ToString & " " & My.Application.Info.Description.ToString
        lblVersion.Text = "  Version " & My.Application.Info.Version.Major.ToString & "." & My.Application.Info.Version.Minor.ToString
        lblCopyright.Text = My.Application.Info.Copyright.ToString
        lblMsg.Text = "このソフトウェアは「フリーソフト」です。"
        lblSupport.Text = "サポートURL  https://www.tormetec.example/ldcv/"

    End Sub


    Private Sub CmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click

        ' The designer hides the control box, so this button is the main way to close the dialog.
        Me.Close()

    End Sub
End Class
