''' <summary>
''' A tray form that blocks removable storage by changing Windows service Start values in the
''' registry, and keeps reapplying the block on a timer until the right password is entered. Its
''' settings live under one HKLM key as strings: license key, entered key, timer interval in
''' milliseconds, stored password and last entered password. Load checks the license and either
''' calls ninsyou, which applies the settings and blocks, or asks for a key, writes defaults and
''' closes. Menu handlers turn blocking on and off, set the interval, change the password and copy
''' the program into the Startup folder. The menus and the timer share the usbinfo field, which is
''' "0" while unblocked and "1" while blocked.
''' </summary>
Public Class usbstop2
    Dim osname As String = My.Computer.Info.OSFullName
    Dim usbinfo As String = "0"
    ''' <summary>
    ''' Default timer interval in milliseconds: 600000 / 60000 = 10 minutes. ninsyou replaces it
    ''' with the registry value.
    ''' </summary>
    Dim timesetvalue As String = "600000"
    Dim setteipassword As String = ""
    Dim inputpassword As String = ""
    ''' <summary>
    ''' Target path for the copy in the current user's Startup folder, so the program starts at
    ''' logon.
    ''' </summary>
    Dim sup As String = System.Environment.GetFolderPath( _
        System.Environment.SpecialFolder.Startup) & _
        "\usbstop2.exe"
    Dim path As String = "usbstop2.exe"
    ''' <summary>
    ''' The executable path beside the running assembly. It is the source of the Startup copy.
    ''' </summary>
    Dim pathkensaku As String = System.IO.Path.Combine(System.IO.Path.GetDirectoryName(GetType(usbstop2).Assembly.Location), path)
    ''' <summary>
    ''' These five values are read once, when the form is built, and "no" stands for a missing
    ''' value. Later registry writes are not picked up until the next start, which is why a new
    ''' password needs a restart.
    ''' </summary>
    Dim time As String = CStr(My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\belnelor_usbstop\time", "time", "no"))
    Dim pass As String = CStr(My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\belnelor_usbstop\pass", "pass", "no"))
    Dim inputpass As String = CStr(My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\belnelor_usbstop\input", "input", "no"))
    Dim raisensu As String = CStr(My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\belnelor_usbstop\key", "key", "no"))
    Dim nkey As String = CStr(My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\belnelor_usbstop\inputkey", "inputkey", "no"))
    Private Sub usbstop_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Registry or UI failures are swallowed here, so the license check always runs to one of
        ' its two endings.
        On Error Resume Next
        Dim 温酒斬華 As String
        Dim strMsg As String
        Dim strRet As String
        ' The built-in key goes through angou's EncryptData and is written to the key value. It is
        ' then compared with the stored entered key, which was produced the same way.
        strMsg = "LICENSE_KEY_PLACEHOLDER"
        Dim angouka温酒斬華 As New angou(strMsg)
        温酒斬華 = angouka温酒斬華.EncryptData(strMsg)
        My.Computer.Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\belnelor_usbstop\key", "key", 温酒斬華, _
        Microsoft.Win32.RegistryValueKind.String)
        ' A match means a key was entered on an earlier start and produced the same EncryptData
        ' result, so the program goes straight to applying settings and blocking.
        If (My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\belnelor_usbstop\key", "key", "no") = _
           My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\belnelor_usbstop\inputkey", "inputkey", "no")) Then
            ninsyou()
            Return
        End If
        ' No match: the user's entry goes through EncryptData and is stored as inputkey for the
        ' next start to compare.
        strRet = InputBox("ライセンスキーを入力して下さい。", "ライセンスキー入力", "")
        Dim reto2 As String
        Dim angouka温酒斬華2 As New angou(strRet)
        reto2 = angouka温酒斬華2.EncryptData(strRet)
        My.Computer.Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\belnelor_usbstop\inputkey", "inputkey", reto2, _
        Microsoft.Win32.RegistryValueKind.String)
        ' Defaults for a first run: a 10-minute interval, the built-in stored password and a
        ' placeholder entered value. ninsyou keeps these unless they are missing.
        My.Computer.Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\belnelor_usbstop\time", "time", "600000", _
        Microsoft.Win32.RegistryValueKind.String)
        My.Computer.Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\belnelor_usbstop\pass", "pass", "tnXm986AN5uXw7D6sBAObD==", _
        Microsoft.Win32.RegistryValueKind.String)
        My.Computer.Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\belnelor_usbstop\input", "input", "input", _
        Microsoft.Win32.RegistryValueKind.String)
        MessageBox.Show("ライセンスを確認しますので再度「usbstop2」を起動して下さい。", "ライセンス確認", MessageBoxButtons.OK, _
        MessageBoxIcon.Information)
        Me.Enabled = True
        ' The form closes without blocking, so the license comparison only takes effect when the
        ' program is started again.
        Me.Close()
    End Sub
    Private Sub ninsyou()
        On Error Resume Next
        ' Removes this directory with all its contents before the settings are applied.
        My.Computer.FileSystem.DeleteDirectory("c:\usbstop", FileIO.DeleteDirectoryOption.DeleteAllContents)
        ' Each setting is written back: the value read at construction, or its default when it was
        ' "no". This makes sure all three registry values exist.
        If (time = "no") Then
            My.Computer.Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\belnelor_usbstop\time", "time", "600000", _
            Microsoft.Win32.RegistryValueKind.String)
        Else
            My.Computer.Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\belnelor_usbstop\time", "time", time, _
            Microsoft.Win32.RegistryValueKind.String)
        End If
        If (pass = "no") Then
            My.Computer.Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\belnelor_usbstop\pass", "pass", "tnXm986AN5uXw7D6sBAObD==", _
            Microsoft.Win32.RegistryValueKind.String)
        Else
            My.Computer.Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\belnelor_usbstop\pass", "pass", pass, _
            Microsoft.Win32.RegistryValueKind.String)
        End If
        If (inputpass = "no") Then
            My.Computer.Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\belnelor_usbstop\input", "input", "input", _
            Microsoft.Win32.RegistryValueKind.String)
        Else
            My.Computer.Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\belnelor_usbstop\input", "input", inputpass, _
            Microsoft.Win32.RegistryValueKind.String)
        End If
        timesetvalue = time
        setteipassword = pass

        If (setteipassword = "tnXm986AN5uXw7D6sBAObD==") Then
            Me.password.Text = "tnXm986AN5uXw7D6sBAObD=="
        Else
            Me.password.Text = Replace(setteipassword, vbCrLf, "")
        End If

        ' The string interval is converted to the timer's integer Interval. For example, "600000"
        ' gives a 10-minute tick.
        Timer1.Interval = timesetvalue
        yomikomi()
        ' Blocking starts right away after setup, without waiting for the first timer tick.
        usbstopcommit()
    End Sub

    ''' <summary>
    ''' Copies the stored password into the hidden comparison field, with line breaks removed.
    ''' </summary>
    Private Sub yomikomi()
        On Error Resume Next
        setteipassword = pass
        Me.password.Text = Replace(setteipassword, vbCrLf, "")
    End Sub

    Private Sub usbstopcommit()
        On Error Resume Next
        ' The timer is stopped while values are written so that no tick runs the same work again
        ' partway through.
        Timer1.Stop()
        If osname Like "Microsoft Windows XP*" Then
            ' Start = 4 disables the USB storage, CD-ROM and floppy drivers. WriteProtect = 1
            ' under StorageDevicePolicies makes removable storage read-only. The system is matched
            ' by its full OS name, and only XP also gets WriteProtect.
            My.Computer.Registry.SetValue("HKEY_LOCAL_MACHINE\SYSTEM\CurrentControlSet\Services\USBSTOR", "Start", 4)
            My.Computer.Registry.SetValue("HKEY_LOCAL_MACHINE\SYSTEM\CurrentControlSet\Services\Cdrom", "Start", 4)
            My.Computer.Registry.SetValue("HKEY_LOCAL_MACHINE\SYSTEM\CurrentControlSet\Services\Flpydisk", "Start", 4)
            My.Computer.Registry.SetValue("HKEY_LOCAL_MACHINE\System\CurrentControlSet\Control\StorageDevicePolicies", "WriteProtect", 1)
        ElseIf osname Like "Microsoft Windows 2000*" Then
            My.Computer.Registry.SetValue("HKEY_LOCAL_MACHINE\SYSTEM\CurrentControlSet\Services\USBSTOR", "Start", 4)
            My.Computer.Registry.SetValue("HKEY_LOCAL_MACHINE\SYSTEM\CurrentControlSet\Services\Cdrom", "Start", 4)
            My.Computer.Registry.SetValue("HKEY_LOCAL_MACHINE\SYSTEM\CurrentControlSet\Services\Flpydisk", "Start", 4)
        Else
        End If
        ' Under On Error Resume Next, a failed HKLM write (for example, without administrator
        ' rights) shows up only in Err. The timer is restarted so the block is tried again on the
        ' next tick.
        If Err.Number <> 0 Then
            NotifyIcon1.Visible = False
            MessageBox.Show("USBを無効にできませんでした。" + vbCrLf + _
            "管理者として実行して下さい。", "USB無効失敗", MessageBoxButtons.OK, _
            MessageBoxIcon.Warning)
            Timer1.Start()
            Return
        End If
        NotifyIcon1.Visible = True
        NotifyIcon2.Visible = False
        NotifyIcon1.Icon = My.Resources.usbstop2_icon
        NotifyIcon1.Text = "USB無効中"
        ' Marks the blocked state, so the timer stops reapplying and the release menu asks for the
        ' password.
        usbinfo = "1"
        MessageBox.Show("USBが無効です。" + vbCrLf + _
        "CD,DVD,フロッピーなどのドライブはPCを再起動すると有効になります。", "USB無効中", MessageBoxButtons.OK, _
        MessageBoxIcon.Information)
        Me.WindowState = FormWindowState.Minimized
        Timer1.Start()
    End Sub

    ''' <summary>
    ''' Reverses usbstopcommit: Start = 3 (demand start) for USB storage and floppy, Start = 1 for
    ''' CD-ROM, and WriteProtect cleared on XP.
    ''' </summary>
    Private Sub nousbstopcommit()
        On Error Resume Next
        Timer1.Stop()
        If osname Like "Microsoft Windows XP*" Then
            My.Computer.Registry.SetValue("HKEY_LOCAL_MACHINE\SYSTEM\CurrentControlSet\Services\USBSTOR", "Start", 3)
            My.Computer.Registry.SetValue("HKEY_LOCAL_MACHINE\SYSTEM\CurrentControlSet\Services\Cdrom", "Start", 1)
            My.Computer.Registry.SetValue("HKEY_LOCAL_MACHINE\SYSTEM\CurrentControlSet\Services\Flpydisk", "Start", 3)
            My.Computer.Registry.SetValue("HKEY_LOCAL_MACHINE\System\CurrentControlSet\Control\StorageDevicePolicies", "WriteProtect", 0)
        ElseIf osname Like "Microsoft Windows 2000*" Then
            My.Computer.Registry.SetValue("HKEY_LOCAL_MACHINE\SYSTEM\CurrentControlSet\Services\USBSTOR", "Start", 3)
            My.Computer.Registry.SetValue("HKEY_LOCAL_MACHINE\SYSTEM\CurrentControlSet\Services\Cdrom", "Start", 1)
            My.Computer.Registry.SetValue("HKEY_LOCAL_MACHINE\SYSTEM\CurrentControlSet\Services\Flpydisk", "Start", 3)
        Else
        End If
        ' On failure the state and icons stay as they were, and the timer is left stopped.
        If Err.Number <> 0 Then
            MessageBox.Show("USBを有効にできませんでした。" + vbCrLf + _
            "管理者として実行して下さい。", "USB有効失敗", MessageBoxButtons.OK, _
            MessageBoxIcon.Warning)
            Return
        End If
        NotifyIcon1.Visible = False
        NotifyIcon2.Visible = True
        NotifyIcon2.Icon = My.Resources.usbstop2_icon2
        NotifyIcon2.Text = "USB有効中"
        ' Marks the unblocked state. The restarted timer will call usbstopcommit on its next tick,
        ' so release lasts one interval.
        usbinfo = "0"
        MessageBox.Show("USBが使用可能です。" + vbCrLf + _
        "CD,DVD,フロッピーなどのドライブはPCを再起動すると有効になります。", "USB使用可能", MessageBoxButtons.OK, _
        MessageBoxIcon.Information)
        Me.WindowState = FormWindowState.Minimized
        Timer1.Start()
    End Sub

    Private Sub USB制御解除UToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles USB制御解除UToolStripMenuItem.Click
        On Error Resume Next
        ' Releasing only makes sense while blocked; in the unblocked state the user is just told
        ' so.
        If (usbinfo = "0") Then
            MessageBox.Show("USB機能無効設定解除中です。", "USB機能無効設定解除中", MessageBoxButtons.OK, _
            MessageBoxIcon.Information)
        Else
            kaijopasswordcheck()
        End If
    End Sub
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        On Error Resume Next
        ' Reapplies the block each interval while unblocked. Once blocked, ticks do nothing.
        If usbinfo = "0" Then
            usbstopcommit()
        End If
    End Sub

    Private Sub USBSTOP終了XToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles USBSTOP終了XToolStripMenuItem.Click
        On Error Resume Next

        ' Ending the program requires the password, and a correct one also lifts the block before
        ' closing.
        syuuryoupasswordcheck()
    End Sub

    Private Sub バージョン情報VToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles バージョン情報VToolStripMenuItem.Click
        On Error Resume Next
        verinfo.Show()

    End Sub

    Private Sub Usbstop開始SToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Usbstop開始SToolStripMenuItem.Click
        On Error Resume Next
        ' Start is refused while already blocked. Only "0" triggers blocking, so any other value
        ' does nothing.
        If (usbinfo = "1") Then
            MessageBox.Show("USB機能無効設定中です。", "USB機能無効設定中", MessageBoxButtons.OK, _
            MessageBoxIcon.Information)
        Else
            If (usbinfo = "0") Then
                usbstopcommit()
            Else
            End If
        End If
    End Sub

    Private Sub USB機能無効設定時間TToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles USB機能無効設定時間TToolStripMenuItem.Click
        On Error Resume Next
        Dim strRet As String
        Dim interval As Integer
        strRet = InputBox("USB機能無効移行設定時間を何分に設定しますか？", "USB機能無効移行設定時間", "10")
        ' Accepts 1 to 35791 minutes. 35791 × 60000 = 2,147,460,000, which still fits in an
        ' Integer. CInt rounds, so "10" gives 600000 and "1.4" gives 60000.
        If (IsNumeric(strRet)) AndAlso CDbl(strRet) >= 1 AndAlso CDbl(strRet) <= 35791 Then
            interval = CInt(strRet) * 60000

        Else
            MessageBox.Show("数字を入力して下さい。", "入力エラー", MessageBoxButtons.OK, _
            MessageBoxIcon.Warning)
            Return
        End If
        ' Stored as a number, unlike the string values written elsewhere. The timer is restarted
        ' so the new interval counts from now.
        My.Computer.Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\belnelor_usbstop\time", "time", interval)
        Timer1.Interval = interval
        Timer1.Stop()
        Timer1.Start()
        MessageBox.Show(strRet + "分に設定しました。", "USB機能無効設定時間設定完了", MessageBoxButtons.OK, _
        MessageBoxIcon.Information)
    End Sub

    Private Sub パスワード設定PToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles パスワード設定PToolStripMenuItem.Click
        On Error Resume Next
        ' The current password must be confirmed before a new one can be set.
        henkoupasswordcheck()
    End Sub


    Private Sub ReadmeRToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReadmeRToolStripMenuItem.Click
        On Error Resume Next
        readme.Show()
    End Sub

    Private Sub 登録TToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 登録TToolStripMenuItem.Click
        On Error Resume Next
        ' An existing file in Startup counts as registered. Otherwise the executable is copied
        ' there, overwriting any file with that name.
        If My.Computer.FileSystem.FileExists(sup) Then
            MessageBox.Show("スタートアップに登録されています。", "スタートアップ登録済み", MessageBoxButtons.OK, _
            MessageBoxIcon.Information)
        Else
            My.Computer.FileSystem.CopyFile(pathkensaku, sup, True)
            MessageBox.Show("スタートアップに登録しました。", "スタートアップ登録完了", MessageBoxButtons.OK, _
            MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub 削除DToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 削除DToolStripMenuItem.Click
        On Error Resume Next
        ' Unregistering deletes only the copy in the Startup folder.
        If My.Computer.FileSystem.FileExists(sup) Then
            My.Computer.FileSystem.DeleteFile(sup)
            MessageBox.Show("スタートアップから削除しました。", "スタートアップ削除完了", MessageBoxButtons.OK, _
           MessageBoxIcon.Information)
        Else
            MessageBox.Show("スタートアップに存在しません。。", "スタートアップ未登録", MessageBoxButtons.OK, _
           MessageBoxIcon.Information)
        End If
    End Sub
    Sub kaijopasswordcheck()
        On Error Resume Next
        Dim reto As String
        Dim strRet As String
        ' The prompt is prefilled with "usbstop", so a user who has set no password can just
        ' accept it.
        strRet = InputBox("USB機能無効設定解除パスワードを入力して下さい。" + vbCrLf + _
        "パスワードを設定していない場合はそのままです。", "USB機能無効設定解除パスワード入力", "usbstop")

        ' The stored password as read at startup goes into the hidden password field, with line
        ' breaks removed.
        If (pass = "tnXm986AN5uXw7D6sBAObD==") Then
            Me.password.Text = "tnXm986AN5uXw7D6sBAObD=="
        Else
            Me.password.Text = Replace(pass, vbCrLf, "")
        End If
        Dim angouka温酒斬華 As New angou(strRet)
        ' The entry goes through the same EncryptData as the stored password, so the two are
        ' compared in that form and not as typed text. The result is also saved as the input
        ' value.
        reto = angouka温酒斬華.EncryptData(strRet)
        My.Computer.Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\belnelor_usbstop\input", "input", reto, _
        Microsoft.Win32.RegistryValueKind.String)

        Me.input.Text = Replace(reto, vbCrLf, "")
        ' Both sides have line breaks stripped before comparing. Only an exact match lifts the
        ' block.
        If Replace(Me.password.Text, vbCrLf, "") = Replace(Me.input.Text, vbCrLf, "") Then
            nousbstopcommit()

        Else
            MessageBox.Show("パスワードが違います。", "パスワード不一致", MessageBoxButtons.OK, _
            MessageBoxIcon.Warning)
        End If
    End Sub

    Sub syuuryoupasswordcheck()
        On Error Resume Next
        Dim reto As String
        Dim strRet As String
        strRet = InputBox("usbstop終了パスワードを入力して下さい。" + vbCrLf + _
        "パスワードを設定していない場合はそのままです。", "usbstop終了パスワード入力", "usbstop")

        ' Same check as kaijopasswordcheck, but a match also closes the program.
        If (pass = "tnXm986AN5uXw7D6sBAObD==") Then
            Me.password.Text = "tnXm986AN5uXw7D6sBAObD=="
        Else
            Me.password.Text = Replace(pass, vbCrLf, "")
        End If
        Dim angouka温酒斬華 As New angou(strRet)
        reto = angouka温酒斬華.EncryptData(strRet)
        My.Computer.Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\belnelor_usbstop\input", "input", reto, _
        Microsoft.Win32.RegistryValueKind.String)

        Me.input.Text = Replace(reto, vbCrLf, "")
        If Replace(Me.password.Text, vbCrLf, "") = Replace(Me.input.Text, vbCrLf, "") Then
            MessageBox.Show("USB機能無効設定解除をしてusbstopを終了します。", "usbstop終了", MessageBoxButtons.OK, _
            MessageBoxIcon.Information)
            ' The block is lifted before closing, so the machine is not left locked once the
            ' program ends.
            nousbstopcommit()
            Me.Enabled = True
            Me.Close()
        Else
            MessageBox.Show("パスワードが違います。", "パスワード不一致", MessageBoxButtons.OK, _
            MessageBoxIcon.Warning)
        End If
    End Sub

    ''' <summary>
    ''' Same comparison as the other checks; here a match leads on to choosing a new password.
    ''' </summary>
    Sub henkoupasswordcheck()
        On Error Resume Next
        Dim reto As String
        Dim strRet As String
        strRet = InputBox("USB機能無効設定の解除パスワードを入力して下さい。" + vbCrLf + _
        "パスワードを設定していない場合はそのままです。", "USB機能無効設定解除パスワード入力", "usbstop")

        If (pass = "tnXm986AN5uXw7D6sBAObD==") Then
            Me.password.Text = "tnXm986AN5uXw7D6sBAObD=="
        Else
            Me.password.Text = Replace(pass, vbCrLf, "")
        End If
        Dim angouka温酒斬華 As New angou(strRet)
        reto = angouka温酒斬華.EncryptData(strRet)
        My.Computer.Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\belnelor_usbstop\input", "input", reto, _
        Microsoft.Win32.RegistryValueKind.String)

        Me.input.Text = Replace(reto, vbCrLf, "")
        If Replace(Me.password.Text, vbCrLf, "") = Replace(Me.input.Text, vbCrLf, "") Then

            newpasswordsettei()
        Else
            MessageBox.Show("パスワードが違います。", "パスワード不一致", MessageBoxButtons.OK, _
            MessageBoxIcon.Warning)
        End If
    End Sub
    Sub newpasswordsettei()
        On Error Resume Next
        Dim reto As Object
        Dim retostr As String
        retostr = InputBox("USB機能無効設定の新パスワードを入力して下さい。", "USB機能無効設定新パスワード入力", "usbstop")
        ' The confirmation defaults to No (Button2), so pressing Enter by mistake does not change
        ' the password.
        reto = MessageBox.Show("パスワードは「" + retostr + "」でよろしいですか？", "パスワード確認", MessageBoxButtons.YesNo, _
        MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
        If (reto = Windows.Forms.DialogResult.No) Then
            MessageBox.Show("パスワード設定は実行しません。", "パスワード設定無効", MessageBoxButtons.OK, _
            MessageBoxIcon.Information)
        Else

            Dim reto2 As String
            Dim angouka温酒斬華 As New angou(retostr)
            ' The new password is stored in its EncryptData form, the same form the checks compare
            ' against.
            reto2 = angouka温酒斬華.EncryptData(retostr)
            My.Computer.Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\belnelor_usbstop\pass", "pass", reto2, _
            Microsoft.Win32.RegistryValueKind.String)
            ' A failed HKLM write leaves the old password in place and stops before the restart
            ' step.
            If Err.Number <> 0 Then
                MessageBox.Show("パスワードを保存できませんでした。" + vbCrLf + _
                "管理者として実行して下さい。", "パスワード設定失敗", MessageBoxButtons.OK, _
                MessageBoxIcon.Warning)
                Return
            End If
            ' The pass field still holds the old value, so the program closes and the new password
            ' takes effect when the registry is read at the next start.
            Me.password.Text = Replace(reto2, vbCrLf, "")
            MessageBox.Show("パスワード設定が完了しました。" + vbCrLf + _
            "設定を有効にしますので「usbstop2」を再起動して下さい。", "パスワード設定完了", MessageBoxButtons.OK, _
            MessageBoxIcon.Information)
            ' USB storage is re-enabled and write protection cleared before closing, so the
            ' machine is usable until the program runs again.
            If osname Like "Microsoft Windows XP*" Then
                My.Computer.Registry.SetValue("HKEY_LOCAL_MACHINE\SYSTEM\CurrentControlSet\Services\USBSTOR", "Start", 3)
                My.Computer.Registry.SetValue("HKEY_LOCAL_MACHINE\System\CurrentControlSet\Control\StorageDevicePolicies", "WriteProtect", 0)
            ElseIf osname Like "Microsoft Windows 2000*" Then
                My.Computer.Registry.SetValue("HKEY_LOCAL_MACHINE\SYSTEM\CurrentControlSet\Services\USBSTOR", "Start", 3)
            Else

            End If
            Me.Enabled = True
            Me.Close()
        End If
    End Sub
End Class
