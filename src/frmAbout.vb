''' <summary>
''' Fills an about dialog's labels from the assembly information on load and closes it when OK is
''' clicked.
''' </summary>
Public Class frmAbout

    Private Sub FrmAbout_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.Text = My.Application.Info.ProductName & "[ﾊﾞｰｼﾞｮﾝ情報]"
        lblProductName.Text = My.Application.Info.Title & " " & My.Application.Info.ProductName & " " & My.Application.Info.Description
        ' Only major and minor version parts show, so build or revision changes leave this label
        ' unchanged.
        lblVersion.Text = "  Version " & My.Application.Info.Version.Major.ToString & "." & My.Application.Info.Version.Minor.ToString
        lblCopyright.Text = My.Application.Info.Copyright
        lblMsg.Text = "このソフトウェアは「フリーソフト」です。"
        lblSupport.Text = "サポートURL  https://www.tormetec.example/ldcv/"

    End Sub


    Private Sub CmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click

        Me.Close()

    End Sub
End Class
