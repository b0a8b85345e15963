' Stand-in for what the host POS program's setup writes to the registry and the code reads:
' HKLM\SOFTWARE\Microsoft\Retail Management System\Store Operations, with its Pictures and Logo
' values and its Manager and POSUser path keys.
Imports Microsoft.Win32

Namespace StoreOperations

  Public NotInheritable Class HostRegistry

    Public Const StoreOperationsKey As String = "SOFTWARE\Microsoft\Retail Management System\Store Operations"

    Private Sub New()
    End Sub

    ''' <summary>
    ''' Writes the host's settings as its setup would.
    ''' </summary>
    Public Shared Sub Install(ByVal picturesPath As String, ByVal logoPath As String)
      Using key As RegistryKey = Registry.LocalMachine.CreateSubKey(StoreOperationsKey)
        key.SetValue("Pictures", picturesPath)
        key.SetValue("Logo", logoPath)
        key.CreateSubKey("Manager\Path").Close()
        key.CreateSubKey("POSUser\Path").Close()
      End Using
    End Sub

  End Class

End Namespace
