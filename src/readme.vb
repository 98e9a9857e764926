''' <summary>
''' Window whose load handler does nothing and whose OK button closes it, with any error in either
''' handler skipped.
''' </summary>
Public NotInheritable Class readme

    Private Sub readme_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
    End Sub

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        On Error Resume Next
        Me.Close()
    End Sub

End Class
