Imports System.Reflection

''' <summary>
''' Each test starts from an empty HKEY_LOCAL_MACHINE\SOFTWARE\belnelor_usbstop and removes what the
''' code wrote under HKEY_LOCAL_MACHINE\SYSTEM; the forms it started are disposed.
''' </summary>
Public MustInherit Class RegistryTest
    Implements IDisposable

    Protected Const Services As String = "HKEY_LOCAL_MACHINE\SYSTEM\CurrentControlSet\Services\"
    Protected Const Policies As String = "HKEY_LOCAL_MACHINE\SYSTEM\CurrentControlSet\Control\StorageDevicePolicies"
    Protected Const WindowsXP As String = "Microsoft Windows XP Professional"
    Protected Shared ReadOnly DefaultPass As String = New angou("usbstop").EncryptData("usbstop")
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public
    Private ReadOnly started As New List(Of usbstop2)
    Private ReadOnly blocked As New List(Of String)

    Sub New()
        Clean()
    End Sub

    Protected Shared Sub Clean()
        For Each key In {"SOFTWARE\belnelor_usbstop", "SYSTEM\CurrentControlSet\Services\USBSTOR",
                         "SYSTEM\CurrentControlSet\Services\Cdrom", "SYSTEM\CurrentControlSet\Services\Flpydisk",
                         "SYSTEM\CurrentControlSet\Control\StorageDevicePolicies"}
            Registry.LocalMachine.DeleteSubKeyTree(key, False)
        Next
    End Sub

    ''' <summary>The value that the program stores as name under HKEY_LOCAL_MACHINE\SOFTWARE\belnelor_usbstop.</summary>
    Protected Shared Function Value(ByVal name As String) As Object
        Return Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\belnelor_usbstop\" & name, name, Nothing)
    End Function

    Protected Shared Function Start(ByVal service As String) As Object
        Return Registry.GetValue(Services & service, "Start", Nothing)
    End Function

    Protected Shared Function Field(ByVal form As usbstop2, ByVal name As String) As Object
        Return GetType(usbstop2).GetField(name, Flags).GetValue(form)
    End Function

    ''' <summary>Writes to the key fail from now on, as they do without administrator rights: a file stands
    ''' where Mono's file-backed registry keeps the key's folder.</summary>
    Protected Sub Unwritable(ByVal key As String)
        Registry.LocalMachine.DeleteSubKeyTree(key, False)
        Dim folder = IO.Path.Combine(IO.Path.GetDirectoryName(Runtime.InteropServices.RuntimeEnvironment.SystemConfigurationFile),
                                     "..", "registry", "LocalMachine", key.ToLowerInvariant().Replace("\", "/"))
        IO.File.WriteAllText(folder, "")
        blocked.Add(folder)
    End Sub

    ''' <summary>A new usbstop2 behind the licence: its own ninsyou(), what Load runs once the licence matches.</summary>
    Protected Function Behind(Optional ByVal osname As String = Nothing, Optional ByVal captions As List(Of String) = Nothing) As usbstop2
        Dim form As New usbstop2
        started.Add(form)
        If osname IsNot Nothing Then GetType(usbstop2).GetField("osname", Flags).SetValue(form, osname)
        Using d As New Dialogs()
            ' The program's form has its window when ninsyou() runs: it is shown, with Opacity 0.
            Dim handle = form.Handle
            GetType(usbstop2).GetMethod("ninsyou", Flags).Invoke(form, Nothing)
            If captions IsNot Nothing Then captions.AddRange(d.Captions)
        End Using
        Return form
    End Function

    ''' <summary>A form behind the licence at a later start: it reads the defaults that the first start stored.</summary>
    Protected Function Restarted(Optional ByVal osname As String = Nothing) As usbstop2
        Behind()
        Return Behind(osname)
    End Function

    ''' <summary>Clicks the menu item and answers its dialogs; returns their captions.</summary>
    Protected Shared Function Click(ByVal item As ToolStripItem, ByVal ParamArray answers() As String) As List(Of String)
        Using d As New Dialogs(answers)
            item.PerformClick()
            Return d.Captions
        End Using
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each form In started
            form.NotifyIcon1.Visible = False
            form.NotifyIcon2.Visible = False
            form.Dispose()
        Next
        blocked.ForEach(AddressOf IO.File.Delete)
        Clean()
    End Sub
End Class
