' Installer component picked up by installation tools through RunInstaller(True); it applies
' binding redirects on install and removes them on rollback or uninstall. Install reads the
' Version, MinimumVersion and Assemblies parameters from the install context, splits the
' comma-separated names and calls AssemblyBindingManager.AddBindingRedirectsForAssemblies,
' wrapping any failure in InstallException. Rollback and Uninstall both go through
' RemoveRegistrationForAssemblies, which reads the same parameters but only warns in a message box
' when they are missing.
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Configuration.Install

<RunInstaller(True)>
Public Class Installer
    Inherits System.Configuration.Install.Installer

    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer

    'Installer overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    ' NOTE: The following procedure is required by the Component Designer
    ' It can be modified using the Component Designer. Do not modify it
    ' using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container
    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Component Designer.
        InitializeComponent()

    End Sub

    Public Overrides Sub _
        Install(ByVal stateSaver As System.Collections.IDictionary)
        ' Base installation runs before the parameter checks, so a missing parameter makes the
        ' install fail after that point with InstallException.
        MyBase.Install(stateSaver)
        ' Version becomes newVersion and the top of the redirected range; MinimumVersion is the
        ' bottom of the range.
        Dim assemblyVersion As String = Context _
                                          .Parameters("Version")

        If String.IsNullOrEmpty(assemblyVersion) Then
            Throw New _
                InstallException("Version cannot be an empty string or null.")
        End If
        Dim minimumVersion As String = Context _
                                           .Parameters("MinimumVersion")

        If String.IsNullOrEmpty(minimumVersion) Then
            Throw New _
                InstallException( _
                                 "MinimumVersion cannot be an empty string or null.")
        End If
        Dim assembliesCsv As String = Context _
                                         .Parameters("Assemblies")

        If String.IsNullOrEmpty(assembliesCsv) Then
            Throw New _
                InstallException( _
                                 "Assemblies cannot be an empty string or null.")
        End If
        ' Each name is trimmed, so "A, B" yields "B", and entries that are empty after
        ' trimming (for example from ",,") are dropped.
        Dim assemblies() As String = _
            Split(assembliesCsv, ",").Select(Function(s) s.Trim()).Where(Function(s) s.Length > 0).ToArray()

        ' Filtering can leave no names, for example for ",,", so the array is checked again after
        ' splitting.
        If assemblies Is Nothing OrElse _
                assemblies.Length = 0 Then
            Throw New _
                InstallException( _
                                 "Assemblies cannot be an empty string or null.")
        End If

        ' Any failure from the manager, including argument and file errors, is rethrown as
        ' InstallException with the same message, which the install framework treats as an install
        ' failure.
        Try
            AssemblyBindingManager _
                .AddBindingRedirectsForAssemblies(assemblies,
        minimumVersion,
        assemblyVersion)
        Catch ex As Exception
            Throw New InstallException(ex.Message,
                ex)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the same parameters as Install. When one is missing it shows a warning and returns
    ''' instead of throwing, so rollback or uninstall carries on without touching machine.config.
    ''' Errors from the manager itself are still rethrown as InstallException.
    ''' </summary>
    Private Sub RemoveRegistrationForAssemblies()
        Dim minimumVersion As String = Context _
                                           .Parameters("MinimumVersion")

        If String.IsNullOrEmpty(minimumVersion) Then
            MsgBox(
                "MinimumVersion was not set during rollback, " &
                "machine.config has not been updated.",
                MsgBoxStyle.Exclamation,
                "Setup Error")
            Return
        End If
        Dim assembliesCsv As String = Context _
                                         .Parameters("Assemblies")

        If String.IsNullOrEmpty(assembliesCsv) Then
            MsgBox(
                "Assemblies was not set during rollback, " &
                "machine.config has not been updated.",
                MsgBoxStyle.Exclamation,
                "Setup Error")
            Return
        End If
        Dim assemblies() As String = _
            Split(assembliesCsv, ",").Select(Function(s) s.Trim()).Where(Function(s) s.Length > 0).ToArray()

        If assemblies Is Nothing OrElse _
                assemblies.Length = 0 Then
            MsgBox(
                "Assemblies was not set during rollback, " &
                "machine.config has not been updated.",
                MsgBoxStyle.Exclamation,
                "Setup Error")
            Return
        End If

        Try
            AssemblyBindingManager _
                .RemoveBindingRedirectionForAssemblies(
                assemblies,
                minimumVersion)
        Catch ex As Exception
            Throw _
                New InstallException(ex.Message,
                ex)
        End Try
    End Sub

    ''' <summary>
    ''' The base rollback runs first, then the redirects added by Install are removed.
    ''' </summary>
    Public Overrides Sub Rollback(ByVal savedState As _
        System.Collections.IDictionary)
        MyBase.Rollback(savedState)
        RemoveRegistrationForAssemblies()
    End Sub

    Public Overrides Sub Uninstall(ByVal savedState _
        As System.Collections.IDictionary)
        MyBase.Uninstall(savedState)
        RemoveRegistrationForAssemblies()
    End Sub
End Class
