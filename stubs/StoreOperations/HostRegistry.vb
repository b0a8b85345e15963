' Stand-in for what the host POS program's setup writes to the registry and the code reads:
' HKLM\SOFTWARE\Microsoft\Retail Management System\Store Operations, with its Manager\Path key
' holding the Pictures value and its POSUser\Path key holding the Logo value.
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
        Using managerPath As RegistryKey = key.CreateSubKey("Manager\Path")
          managerPath.SetValue("Pictures", picturesPath)
        End Using
        Using posUserPath As RegistryKey = key.CreateSubKey("POSUser\Path")
          posUserPath.SetValue("Logo", logoPath)
        End Using
      End Using
    End Sub

  End Class

End Namespace
