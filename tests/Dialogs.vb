''' <summary>
''' Answers the modal InputBox and MessageBox windows that the code under test opens: an input box
''' gets the next answer typed and OK clicked (Cancel where the answer is Nothing), a Yes/No box gets
''' the next answer clicked, any other box gets its first button clicked. Records each caption.
''' </summary>
Friend Class Dialogs
    Implements IDisposable

    Public ReadOnly Captions As New List(Of String)
    Private ReadOnly answers As Queue(Of String)
    Private WithEvents timer As New Timer With {.Interval = 50}

    Sub New(ParamArray answers() As String)
        Me.answers = New Queue(Of String)(answers)
        timer.Start()
    End Sub

    Private Sub timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles timer.Tick
        For Each f As Form In Application.OpenForms
            If Not f.Modal OrElse Not f.Visible Then Continue For
            Captions.Add(f.Text)
            Dim controls = f.Controls.Cast(Of Control)()
            Dim buttons = controls.OfType(Of Button)().ToList()
            Dim box = controls.OfType(Of TextBox)().FirstOrDefault()
            Dim answer As String = Nothing
            If box IsNot Nothing OrElse buttons.Any(Function(b) b.Text.Contains("No")) Then answer = answers.Dequeue()
            If box IsNot Nothing AndAlso answer IsNot Nothing Then box.Text = answer
            Dim wanted = If(box IsNot Nothing, If(answer Is Nothing, "Cancel", "OK"), answer)
            Dim button = If(buttons.FirstOrDefault(Function(b) b.Text.Replace("&", "") = wanted), buttons.First())
            button.PerformClick()
            Return
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        timer.Dispose()
    End Sub
End Class
