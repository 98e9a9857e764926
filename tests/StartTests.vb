Imports System.IO

Public Class StartTests
    Inherits RegistryTest

    <Fact>
    Public Sub WrongOrEmptyKeyIsStoredAndTheFormCloses()
        ' Nothing makes Dialogs press Cancel, and the program then stores the empty key, as typed
        ' shows.
        For Each key In {"wrong key", Nothing}
            Dim form As New usbstop2
            Using d As New Dialogs(key)
                form.Show()
                Assert.Equal({"ライセンスキー入力", "ライセンス確認"}, d.Captions)
            End Using
            ' A key that does not match closes the form, yet the defaults below are still written.
            Assert.True(form.IsDisposed)
            Dim typed = If(key, "")
            ' The typed key is stored encrypted with itself as the key.
            Assert.Equal(New angou(typed).EncryptData(typed), Value("inputkey"))
            Assert.Equal("600000", Value("time"))
            Assert.Equal(DefaultPass, Value("pass"))
            Assert.Equal("input", Value("input"))
        Next
    End Sub

    <Fact>
    Public Sub SecondStartEndsAtOnceAndTheFirstKeepsRunning()
        Dim start As New ProcessStartInfo("mono", "usbstop2.exe") With {
            .UseShellExecute = False, .WorkingDirectory = Path.GetDirectoryName(GetType(usbstop2).Assembly.Location)}
        Dim first = Process.Start(start)
        Dim second As Process = Nothing
        Try
            ' The pause gives the first process time to start before the second one is launched.
            Threading.Thread.Sleep(3000)
            second = Process.Start(start)
            ' The second instance must exit on its own within ten seconds while the first stays
            ' alive.
            Assert.True(second.WaitForExit(10000))
            Assert.False(first.HasExited)
        Finally
            ' Both processes are killed in Finally, so neither outlives a failed assertion.
            first.Kill()
            If second IsNot Nothing AndAlso Not second.HasExited Then second.Kill()
        End Try
    End Sub

    <Fact>
    Public Sub ReadmeAndVersionOpenAndClose()
        Dim form = Behind()
        form.ReadmeRToolStripMenuItem.PerformClick()
        ' Single fails if the menu item opened no readme window or more than one.
        Dim shown = Application.OpenForms.OfType(Of readme)().Single()
        Assert.Contains("usbstop2解除(U)", shown.TextBox1.Text)
        shown.OKButton.PerformClick()
        Assert.Empty(Application.OpenForms.OfType(Of readme)())

        form.バージョン情報VToolStripMenuItem.PerformClick()
        Dim info = Application.OpenForms.OfType(Of verinfo)().Single()
        ' My.Application.Info describes the entry assembly: usbstop2.exe when it runs, the test runner here.
        Assert.Equal("バージョン " & Reflection.Assembly.GetEntryAssembly().GetName().Version.ToString(), info.LabelVersion.Text)
        info.OKButton.PerformClick()
        Assert.Empty(Application.OpenForms.OfType(Of verinfo)())
    End Sub
End Class
