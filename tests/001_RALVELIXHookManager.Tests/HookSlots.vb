Imports Microsoft.Win32
Imports RALVELIX.HookManager

''' <summary>
''' Gives each test the host's hook slots, empty, under HKLM (Mono's file-backed registry), and
''' puts back whatever was there before when the test ends.
''' </summary>
Public NotInheritable Class HookSlots
    Implements IDisposable

    ''' <summary>
    ''' Registry path under HKLM that the constructor empties and refills, that Dispose restores,
    ''' and that ReadSlot reads one numbered subkey of; the tests also read its Count value
    ''' directly.
    ''' </summary>
    Public Const HooksKeyPath As String = "SOFTWARE\Microsoft\Retail Management System\Store Operations\Hooks"

    ''' <summary>
    ''' Saved values by subkey name, with the empty-string key holding the Hooks key's own values;
    ''' only values of the Hooks key and of its direct subkeys are kept.
    ''' </summary>
    Private ReadOnly _Saved As New Dictionary(Of String, Dictionary(Of String, Object))
    Private ReadOnly _KeyExisted As Boolean

    Public Sub New()
        Using existing As RegistryKey = Registry.LocalMachine.OpenSubKey(HooksKeyPath)
            _KeyExisted = existing IsNot Nothing
            If _KeyExisted Then
                _Saved(String.Empty) = ReadValues(existing)
                For Each name As String In existing.GetSubKeyNames()
                    Using subKey As RegistryKey = existing.OpenSubKey(name)
                        _Saved(name) = ReadValues(subKey)
                    End Using
                Next
            End If
        End Using
        ' Passing False means no exception when the key is absent, so a registry that has never
        ' held hooks gives the same empty start.
        Registry.LocalMachine.DeleteSubKeyTree(HooksKeyPath, False)
        Using hooksKey As RegistryKey = Registry.LocalMachine.CreateSubKey(HooksKeyPath)
            ' One empty subkey for each slot the HookCollection enumerates, named by its hook
            ' number (such as "002"), so every slot exists before a manager reads the registry.
            For Each slot As Hook In New HookCollection()
                hooksKey.CreateSubKey(slot.HookNumber).Close()
            Next
        End Using
    End Sub

    Private Shared Function ReadValues(ByVal key As RegistryKey) As Dictionary(Of String, Object)
        Dim values As New Dictionary(Of String, Object)
        For Each name As String In key.GetValueNames()
            values(name) = key.GetValue(name)
        Next
        Return values
    End Function

    ''' <summary>
    ''' Expects the slot subkey to exist, because OpenSubKey gives Nothing for a missing key and
    ''' GetValue is then called on it; a missing value name gives Nothing.
    ''' </summary>
    Public Shared Function ReadSlot(ByVal hookNumber As String, ByVal valueName As String) As Object
        Using slotKey As RegistryKey = Registry.LocalMachine.OpenSubKey(HooksKeyPath & "\" & hookNumber)
            Return slotKey.GetValue(valueName)
        End Using
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Registry.LocalMachine.DeleteSubKeyTree(HooksKeyPath, False)
        ' When the Hooks key did not exist before the test, deleting it is the whole restoration.
        If Not _KeyExisted Then Return
        Using hooksKey As RegistryKey = Registry.LocalMachine.CreateSubKey(HooksKeyPath)
            For Each entry As KeyValuePair(Of String, Dictionary(Of String, Object)) In _Saved
                ' Each saved name and value is written back with SetValue, into the Hooks key's
                ' subkey of the saved name.
                Using target As RegistryKey = If(entry.Key.Length = 0, hooksKey.CreateSubKey(String.Empty), hooksKey.CreateSubKey(entry.Key))
                    For Each value As KeyValuePair(Of String, Object) In entry.Value
                        target.SetValue(value.Key, value.Value)
                    Next
                End Using
            Next
        End Using
    End Sub

End Class
