Imports System.Collections
Imports System.Configuration.Install
Imports RALVELIX.AssemblyBindingRedirection

''' <summary>
''' Does the setup package's part in a process of its own: Install, or Uninstall when the first
''' argument says so, with the installer's parameters given as Name=Value (Mono's InstallContext
''' parses no command line).
''' </summary>
Public Module Program

    Public Sub Main(ByVal args As String())
        Dim installer As New Installer()
        installer.Context = New InstallContext()
        For Each parameter As String In args.Skip(1)
            installer.Context.Parameters(parameter.Substring(0, parameter.IndexOf("="c))) = parameter.Substring(parameter.IndexOf("="c) + 1)
        Next
        If args(0) = "Uninstall" Then
            installer.Uninstall(New Hashtable())
        Else
            installer.Install(New Hashtable())
        End If
    End Sub

End Module
