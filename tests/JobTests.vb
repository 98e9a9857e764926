Imports System.IO

Public Class JobTests
    Inherits RegistryTest

    <Fact>
    Public Sub StartBehindTheLicenceStoresDefaultsAndDisablesUsb()
        Dim captions As New List(Of String)
        ' Behind runs start-up on an empty key, so the defaults are written and USB is disabled,
        ' and the only modal box seen is the one reporting that.
        Dim form = Behind(captions:=captions)
        Assert.Equal("600000", Value("time"))
        Assert.Equal(DefaultPass, Value("pass"))
        Assert.Equal("input", Value("input"))
        Assert.Equal({"USB無効中"}, captions)
        Assert.Equal("1", Field(form, "usbinfo"))
        Assert.True(form.NotifyIcon1.Visible)
        Assert.Equal("USB無効中", form.NotifyIcon1.Text)
        ' With osname left unset, no Start value is written for any of the three services.
        Assert.Equal({Nothing, Nothing, Nothing}, {Start("USBSTOR"), Start("Cdrom"), Start("Flpydisk")})
    End Sub

    <Fact>
    Public Sub FailedServiceWritesAreReportedAndKeepTheState()
        Dim form = Restarted(WindowsXP)
        ' With writes under USBSTOR failing, the release reports failure and usbinfo stays 1 with
        ' the first tray icon still shown.
        Unwritable("SYSTEM\CurrentControlSet\Services\USBSTOR")
        Assert.Equal({"USB機能無効設定解除パスワード入力", "USB有効失敗"}, Click(form.USB制御解除UToolStripMenuItem, "usbstop"))
        Assert.Equal("1", Field(form, "usbinfo"))
        Assert.True(form.NotifyIcon1.Visible)

        Dim captions As New List(Of String)
        ' A fresh start on the same blocked key fails to disable USB, so usbinfo is 0 and the
        ' second tray icon replaces the first.
        form = Behind(WindowsXP, captions)
        Assert.Equal({"USB無効失敗"}, captions)
        Assert.Equal("0", Field(form, "usbinfo"))
        Assert.False(form.NotifyIcon1.Visible)
        Assert.True(form.NotifyIcon2.Visible)
    End Sub

    <Fact>
    Public Sub StoredTimeSetsTheTimer()
        ' A stored time is kept rather than reset to the 600000 default, and it becomes the timer
        ' interval in milliseconds.
        Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\belnelor_usbstop\time", "time", "120000")
        Assert.Equal(120000, Behind().Timer1.Interval)
        Assert.Equal("120000", Value("time"))
    End Sub

    <Fact>
    Public Sub ServiceValuesFollowTheWindowsVersion()
        Behind(WindowsXP)
        Assert.Equal({4, 4, 4}, {Start("USBSTOR"), Start("Cdrom"), Start("Flpydisk")})
        Assert.Equal(1, Registry.GetValue(Policies, "WriteProtect", Nothing))
        ' Clean wipes the keys between the two starts, so the absent WriteProtect value belongs to
        ' the 2000 run alone.
        Clean()
        Behind("Microsoft Windows 2000 Professional")
        Assert.Equal({4, 4, 4}, {Start("USBSTOR"), Start("Cdrom"), Start("Flpydisk")})
        Assert.Null(Registry.GetValue(Policies, "WriteProtect", Nothing))
    End Sub

    <Fact>
    Public Sub StartDisablesUsbAgainAfterARelease()
        Dim form = Restarted()
        ' While USB is already disabled, start only reports that state; after a release, the same
        ' item disables USB again.
        Assert.Equal({"USB機能無効設定中"}, Click(form.Usbstop開始SToolStripMenuItem))
        Click(form.USB制御解除UToolStripMenuItem, "usbstop")
        Assert.Equal({"USB無効中"}, Click(form.Usbstop開始SToolStripMenuItem))
        Assert.Equal("1", Field(form, "usbinfo"))
    End Sub

    <Fact>
    Public Sub TimerDisablesUsbAgainAfterARelease()
        Dim form = Restarted()
        Click(form.USB制御解除UToolStripMenuItem, "usbstop")
        ' A 100 ms interval makes Timer1 fire soon; the loop pumps messages for up to ten seconds,
        ' with Dialogs answering any box that opens, until usbinfo leaves 0.
        form.Timer1.Interval = 100
        Using d As New Dialogs()
            Dim deadline = Date.Now.AddSeconds(10)
            While Field(form, "usbinfo") = "0" AndAlso Date.Now < deadline
                Application.DoEvents()
            End While
        End Using
        Assert.Equal("1", Field(form, "usbinfo"))
    End Sub

    <Fact>
    Public Sub RelockTimeTakesMinutes()
        Dim form = Behind()
        ' The entry is in minutes: 5 becomes 5 × 60000 = 300000 ms, both stored and set on the
        ' timer.
        Assert.Equal({"USB機能無効移行設定時間", "USB機能無効設定時間設定完了"}, Click(form.USB機能無効設定時間TToolStripMenuItem, "5"))
        Assert.Equal(300000, Value("time"))
        Assert.Equal(300000, form.Timer1.Interval)
        ' Non-numeric input shows an input error and leaves both the stored time and the interval
        ' at 300000.
        Assert.Equal({"USB機能無効移行設定時間", "入力エラー"}, Click(form.USB機能無効設定時間TToolStripMenuItem, "abc"))
        Assert.Equal(300000, Value("time"))
        Assert.Equal(300000, form.Timer1.Interval)
    End Sub

    <Fact>
    Public Sub StartupRegistersAndRemovesTheProgram()
        Dim form = Behind()
        ' The path comes from the form's private field, so the test checks and deletes the same
        ' file the program writes.
        Dim sup As String = Field(form, "sup")
        Try
            Assert.Equal({"スタートアップ登録完了"}, Click(form.登録TToolStripMenuItem))
            Assert.True(File.Exists(sup))
            ' Started from the Startup folder, where only the exe was copied, the copy starts and asks for the key.
            Using copy = Process.Start(New ProcessStartInfo("mono", """" & Path.GetFullPath(sup) & """") With {
                    .UseShellExecute = False, .WorkingDirectory = Path.GetDirectoryName(Path.GetFullPath(sup))})
                ' Still running after three seconds counts as a working start; the copy is then
                ' killed.
                Assert.False(copy.WaitForExit(3000))
                copy.Kill()
            End Using
            ' Registering or removing a second time reports the current state instead of failing.
            Assert.Equal({"スタートアップ登録済み"}, Click(form.登録TToolStripMenuItem))
            Assert.Equal({"スタートアップ削除完了"}, Click(form.削除DToolStripMenuItem))
            Assert.False(File.Exists(sup))
            Assert.Equal({"スタートアップ未登録"}, Click(form.削除DToolStripMenuItem))
        Finally
            ' Finally removes the copy even when an assertion fails midway; File.Delete does
            ' nothing if the file is already gone.
            File.Delete(sup)
        End Try
    End Sub

    <Fact>
    Public Sub AngouGivesTheTextBackOnlyWithItsKey()
        For Each plain In {"usbstop", "パスワード"}
            ' Instances built from the same key round-trip each other's output, non-ASCII text
            ' included.
            Assert.Equal(plain, New angou("key").DecryptData(New angou("key").EncryptData(plain)))
        Next
        ' With a different key, decryption throws instead of returning wrong text, and input that
        ' is not Base64 throws FormatException.
        Assert.Throws(Of Security.Cryptography.CryptographicException)(Function() New angou("other").DecryptData(New angou("key").EncryptData("usbstop")))
        Assert.Throws(Of FormatException)(Function() New angou("key").DecryptData("not Base64!"))
    End Sub
End Class
