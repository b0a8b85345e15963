Imports Microsoft.Win32
Imports RALVELIX.HookManager

Partial Public Class Jobs

    ''' <summary>
    ''' Puts a command into the host's hook slots, lists the used slots, clears it and lists again.
    ''' Where the host has not made its Hooks key (as on this machine), the job makes the empty slots
    ''' first, as the host's setup would.
    ''' </summary>
    Public Shared Sub Job_HookManager()
        Const hooksKeyPath As String = "SOFTWARE\Microsoft\Retail Management System\Store Operations\Hooks"
        Using hooksKey As RegistryKey = Registry.LocalMachine.CreateSubKey(hooksKeyPath)
            For Each slot As Hook In New HookCollection()
                hooksKey.CreateSubKey(slot.HookNumber).Close()
            Next
        End Using

        Const command As String = "RALVELIX.Example.HookManagerJob"
        RmsHookManager.InsertHook(HookType.StartPos, command, ParameterType.SessionObject, "Example", "Inserted by the example")
        Dim report As String = "After InsertHook:" & vbCrLf & ListUsedHooks()
        RmsHookManager.ClearHookByCommand(command)
        report &= vbCrLf & "After ClearHookByCommand:" & vbCrLf & ListUsedHooks()
        Console.WriteLine(report)
        MessageBox.Show(report, "Hook manager")
    End Sub

    Private Shared Function ListUsedHooks() As String
        Dim lines As New List(Of String)
        For Each slot As Hook In New RmsHookManager().Hooks
            If slot.InUse Then lines.Add(String.Format("  {0}: {1} ({2}, {3})", slot.HookNumber, slot.Command, slot.HookType, slot.ParameterType))
        Next
        If lines.Count = 0 Then lines.Add("  (no slot in use)")
        Return String.Join(vbCrLf, lines)
    End Function

End Class
