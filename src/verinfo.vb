Public NotInheritable Class verinfo

    Private Sub verinfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' On Error Resume Next means a failing property read skips to the next label instead of
        ' stopping the load.
        On Error Resume Next
        Me.LabelProductName.Text = My.Application.Info.ProductName
        Me.LabelVersion.Text = "バージョン " + My.Application.Info.Version.ToString
        Me.LabelCopyright.Text = My.Application.Info.Copyright
    End Sub

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        On Error Resume Next
        Me.Close()
    End Sub

End Class
