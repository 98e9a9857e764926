''' <summary>
''' Checks the password dialogs of the release, exit and change menu items, each on a restarted form
''' so that the stored default password applies. Each test answers the input boxes in order through
''' Click, compares the captions seen with the expected sequence, and then inspects usbinfo, the
''' service Start values or the stored password. Changing the password closes the form, and a later
''' form must accept only the new password.
''' </summary>
Public Class PasswordTests
    Inherits RegistryTest

    <Fact>
    Public Sub DefaultPasswordReleasesUsbAndAWrongOneDoesNot()
        Dim form = Restarted(WindowsXP)
        Assert.Equal({"USB機能無効設定解除パスワード入力", "パスワード不一致"}, Click(form.USB制御解除UToolStripMenuItem, "wrong"))
        Assert.Equal("1", Field(form, "usbinfo"))
        Assert.Equal(4, Start("USBSTOR"))

        Assert.Equal({"USB機能無効設定解除パスワード入力", "USB使用可能"}, Click(form.USB制御解除UToolStripMenuItem, "usbstop"))
        Assert.Equal("0", Field(form, "usbinfo"))
        Assert.True(form.NotifyIcon2.Visible)
        ' On XP, releasing sets USBSTOR back to 3, Cdrom to 1 and WriteProtect to 0.
        Assert.Equal(3, Start("USBSTOR"))
        Assert.Equal(1, Start("Cdrom"))
        Assert.Equal(0, Registry.GetValue(Policies, "WriteProtect", Nothing))

        ' While USB is released, the item only reports that state and asks for nothing.
        Assert.Equal({"USB機能無効設定解除中"}, Click(form.USB制御解除UToolStripMenuItem))
    End Sub

    <Fact>
    Public Sub ExitNeedsThePasswordAndReleasesUsb()
        Dim form = Restarted(WindowsXP)
        Assert.Equal({"usbstop終了パスワード入力", "パスワード不一致"}, Click(form.USBSTOP終了XToolStripMenuItem, "wrong"))
        Assert.False(form.IsDisposed)

        Assert.Equal({"usbstop終了パスワード入力", "usbstop終了", "USB使用可能"}, Click(form.USBSTOP終了XToolStripMenuItem, "usbstop"))
        Assert.Equal(3, Start("USBSTOR"))
        Assert.True(form.IsDisposed)
    End Sub

    <Fact>
    Public Sub NewPasswordReplacesTheDefaultOne()
        Dim form = Restarted(WindowsXP)
        Assert.Equal({"USB機能無効設定解除パスワード入力", "USB機能無効設定新パスワード入力", "パスワード確認", "パスワード設定完了"},
                     Click(form.パスワード設定PToolStripMenuItem, "usbstop", "abc", "Yes"))
        ' The new password is stored encrypted with itself as the key, the same scheme as
        ' DefaultPass.
        Assert.Equal(New angou("abc").EncryptData("abc"), Value("pass"))
        Assert.True(form.IsDisposed)

        Dim again = Behind(WindowsXP)
        ' The old default no longer matches after the change.
        Assert.Contains("パスワード不一致", Click(again.USB制御解除UToolStripMenuItem, "usbstop"))
        Assert.Contains("USB使用可能", Click(again.USB制御解除UToolStripMenuItem, "abc"))
    End Sub

    <Fact>
    Public Sub PasswordThatCannotBeStoredIsNotReportedSet()
        Dim form = Restarted()
        Unwritable("SOFTWARE\belnelor_usbstop\pass")
        Assert.Equal({"USB機能無効設定解除パスワード入力", "USB機能無効設定新パスワード入力", "パスワード確認", "パスワード設定失敗"},
                     Click(form.パスワード設定PToolStripMenuItem, "usbstop", "abc", "Yes"))
        Assert.False(form.IsDisposed)
    End Sub

    <Fact>
    Public Sub AnsweringNoKeepsThePassword()
        Dim form = Restarted()
        Assert.Equal({"USB機能無効設定解除パスワード入力", "USB機能無効設定新パスワード入力", "パスワード確認", "パスワード設定無効"},
                     Click(form.パスワード設定PToolStripMenuItem, "usbstop", "abc", "No"))
        Assert.Equal(DefaultPass, Value("pass"))
    End Sub
End Class
