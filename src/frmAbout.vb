Public Class frmAbout

    Private Sub frmAbout_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' 製品名・バージョン・著作権をアセンブリ情報から表示
        Me.lblProductName.Text = My.Application.Info.ProductName
        ' The version is shown with every part it has, joined by dots.
        Me.lblVersion.Text = "バージョン " & My.Application.Info.Version.ToString
        Me.lblCopyright.Text = My.Application.Info.Copyright
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Me.Close()
    End Sub

End Class
