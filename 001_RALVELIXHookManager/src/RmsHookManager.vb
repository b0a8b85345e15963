' Mirrors the store's hook slots, each kept as a registry subkey under one HKLM key, in a
' HookCollection and edits them there. The constructor fills the collection through Reload.
' Callers then change hooks in memory with CopyHook, MoveHook or ConsolidateHooks, and must call
' SaveHooks to write them back. SaveHooks rewrites each slot, stores the number of in-use slots as
' Count, and reloads. The shared ClearHookByCommand and InsertHook each build a fresh manager,
' edit and compact it, then save, so they work from the registry's current state.
Option Strict On
Option Explicit On
Option Infer Off

Imports Microsoft.Win32

<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1704:IdentifiersShouldBeSpelledCorrectly", MessageId:="Rms", Justification:="Correct spelling.")> _
Public Class RmsHookManager

    ''' <summary>
    ''' The set of slots comes from HookCollection; Reload and SaveHooks only visit hooks already in
    ''' it and never add or remove one.
    ''' </summary>
    Private ReadOnly _Hooks As HookCollection
    Private Const CaptionFieldName As String = "Caption"
    Private Const DescriptionFieldName As String = "Description"
    Private Const HookCountFieldName As String = "Count"
    Private Const HookTypeFieldName As String = "HookType"
    Private Const ObjectNameFieldName As String = "ObjectName"
    Private Const ParameterFieldName As String = "Parameter"
    ''' <summary>
    ''' Each hook lives in a subkey of this key, named by its three-character hook number.
    ''' </summary>
    Private Const RmsHookLocation As String = "SOFTWARE\Microsoft\Retail Management System\Store Operations\Hooks"

    Public Sub New()
        _Hooks = New HookCollection()
        Reload()
    End Sub

    Public Shared Sub ClearHookByCommand(ByVal command As String)
        ' A null or empty command matches nothing, so the registry is left untouched.
        If String.IsNullOrEmpty(command) Then Exit Sub

        Dim manager As New RmsHookManager()
        For Each currentHook As Hook In manager.Hooks
            ' Only the first hook whose command matches exactly, case included, is cleared; later
            ' duplicates stay.
            If String.Equals(command, currentHook.Command, StringComparison.CurrentCulture) Then
                currentHook.Clear()
                Exit For
            End If
        Next

        ' Compacting before saving closes the gap that the cleared slot left.
        manager.ConsolidateHooks()
        manager.SaveHooks()
    End Sub

    ''' <summary>
    ''' Shifts in-use hooks down into a free slot just before them, in one ascending pass. A moved
    ''' hook leaves its old slot free, so the next hook can follow it: slots [A, free, B, C] become
    ''' [A, B, C, free]. A hook behind two free slots moves down only one place per call. Changes
    ''' stay in memory until SaveHooks.
    ''' </summary>
    Public Sub ConsolidateHooks()
        For index As Integer = 1 To Hooks.Count - 1
            Dim currentHook As Hook = Hooks(index)
            If currentHook.InUse Then
                Dim previousHook As Hook = Hooks(index - 1)
                If Not previousHook.InUse Then
                    MoveHook(Hooks(index).HookNumber, previousHook.HookNumber)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Copies caption, command, description and both types onto the destination, which keeps its
    ''' own hook number; the source is unchanged. Both numbers must be three characters long and
    ''' present in the collection, or an exception is thrown before anything changes.
    ''' </summary>
    Public Sub CopyHook(ByVal sourceHookNumber As String, ByVal destinationHookNumber As String)
        If String.IsNullOrEmpty(sourceHookNumber) Then Throw New ArgumentException(My.Resources.SourceHookNumberCannotBeEmptyMessage, "sourceHookNumber")
        If String.IsNullOrEmpty(destinationHookNumber) Then Throw New ArgumentException(My.Resources.DestinationHookNumberCannotBeEmtpyMessage, "destinationHookNumber")
        If sourceHookNumber.Length <> 3 Then Throw New ArgumentException(My.Resources.InvalidSourceHookLengthMessage, "sourceHookNumber")
        If destinationHookNumber.Length <> 3 Then Throw New ArgumentException(My.Resources.InvalidDestinationHookLengthMessage, "destinationHookNumber")

        If Not Hooks.Contains(sourceHookNumber) Then Throw New KeyNotFoundException(String.Format(My.Application.Culture, My.Resources.InvalidHookTypeMessage, sourceHookNumber))
        If Not Hooks.Contains(destinationHookNumber) Then Throw New KeyNotFoundException(String.Format(My.Application.Culture, My.Resources.InvalidHookTypeMessage, destinationHookNumber))

        Dim destinationHook As Hook = Hooks(destinationHookNumber)
        With Hooks(sourceHookNumber)
            destinationHook.Caption = .Caption
            destinationHook.Command = .Command
            destinationHook.Description = .Description
            destinationHook.HookType = .HookType
            destinationHook.ParameterType = .ParameterType
        End With

        Hooks(destinationHookNumber) = destinationHook
    End Sub

    Public Shared Sub InsertHook(ByVal hookType As HookType, ByVal command As String, ByVal parameterType As ParameterType)
        InsertHook(hookType, command, parameterType, String.Empty, String.Empty)
    End Sub

    Public Shared Sub InsertHook(ByVal hookType As HookType, ByVal command As String, ByVal parameterType As ParameterType, ByVal caption As String, ByVal description As String)
        If String.IsNullOrEmpty(command) Then Throw New ArgumentException(My.Resources.CommandCannotBeEmptyMessage, "command")
        ' Null becomes empty text, so SaveHooks later writes an empty string instead of passing
        ' Nothing to SetValue.
        If caption Is Nothing Then caption = String.Empty
        If description Is Nothing Then description = String.Empty

        Dim manager As New RmsHookManager()
        If manager.Hooks(command) Then
            Exit Sub
        End If

        ' Compacting first, then taking the first free slot in collection order, places the new
        ' hook in the lowest free slot left after the move.
        manager.ConsolidateHooks()

        Dim insertCompleted As Boolean = False
        For Each currentHook As Hook In manager.Hooks
            If Not currentHook.InUse Then
                With currentHook
                    .Caption = caption
                    .Command = command
                    .Description = description
                    .HookType = hookType
                    .ParameterType = parameterType
                End With

                manager.Hooks(currentHook.HookNumber) = currentHook
                insertCompleted = True
                Exit For
            End If
        Next

        ' With every slot in use, the exception comes before SaveHooks, so nothing, not even the
        ' compaction, reaches the registry.
        If insertCompleted = False Then
            Throw New InvalidOperationException(My.Resources.NoOpenHooksMessage)
        End If

        manager.SaveHooks()
    End Sub

    ''' <summary>
    ''' Copies the source onto the destination and then clears the source, so moving onto an
    ''' occupied slot overwrites that hook.
    ''' </summary>
    Public Sub MoveHook(ByVal sourceHookNumber As String, ByVal destinationHookNumber As String)
        If String.IsNullOrEmpty(sourceHookNumber) Then Throw New ArgumentException(My.Resources.SourceHookNumberCannotBeEmptyMessage, "sourceHookNumber")
        If String.IsNullOrEmpty(destinationHookNumber) Then Throw New ArgumentException(My.Resources.DestinationHookNumberCannotBeEmtpyMessage, "destinationHookNumber")
        If sourceHookNumber.Length <> 3 Then Throw New ArgumentException(My.Resources.InvalidSourceHookLengthMessage, "sourceHookNumber")
        If destinationHookNumber.Length <> 3 Then Throw New ArgumentException(My.Resources.InvalidDestinationHookLengthMessage, "destinationHookNumber")

        If Hooks.Contains(sourceHookNumber) = False Then
            Throw New KeyNotFoundException(String.Format(My.Application.Culture, My.Resources.InvalidHookTypeMessage, sourceHookNumber))
        End If

        If Hooks.Contains(destinationHookNumber) = False Then
            Throw New KeyNotFoundException(String.Format(My.Application.Culture, My.Resources.InvalidHookTypeMessage, destinationHookNumber))
        End If

        CopyHook(sourceHookNumber, destinationHookNumber)

        Hooks(sourceHookNumber).Clear()
    End Sub

    Public Sub SaveHooks()
        ' If the hooks key is missing, nothing is written and the collection is not reloaded.
        Dim rmsKey As RegistryKey = Registry.LocalMachine.OpenSubKey(RmsHookLocation, True)
        If rmsKey Is Nothing Then
            Exit Sub
        End If
        Try
            Dim count As Integer
            For Each currentHook As Hook In Hooks
                Dim hookKey As RegistryKey = rmsKey.OpenSubKey(currentHook.HookNumber, True)
                ' A slot without its own subkey is skipped and also left out of Count.
                If hookKey Is Nothing Then
                    Continue For
                End If
                Try
                    hookKey.SetValue(CaptionFieldName, currentHook.Caption)
                    hookKey.SetValue(ObjectNameFieldName, currentHook.Command)
                    hookKey.SetValue(DescriptionFieldName, currentHook.Description)
                    ' Enum values are stored as decimal strings, such as "5" for RecordID, which
                    ' Reload turns back into numbers with CInt.
                    hookKey.SetValue(HookTypeFieldName, currentHook.HookType.ToString("d"))
                    hookKey.SetValue(ParameterFieldName, currentHook.ParameterType.ToString("d"))
                Finally
                    hookKey.Close()
                    hookKey = Nothing
                End Try

                ' Count holds the in-use slots saved in this pass, for example 3 when three of the
                ' written slots are in use.
                If currentHook.InUse Then
                    count += 1
                End If
            Next
            rmsKey.SetValue(HookCountFieldName, count)
        Finally
            rmsKey.Close()
            rmsKey = Nothing
        End Try
        ' Rereading makes the in-memory hooks match what is now stored.
        Reload()
    End Sub

    Public Sub Reload()
        Dim rmsKey As RegistryKey = Registry.LocalMachine.OpenSubKey(RmsHookLocation, False)
        If rmsKey Is Nothing Then
            Exit Sub
        End If
        Try
            For Each currentHook As Hook In Hooks
                Dim hookKey As RegistryKey = rmsKey.OpenSubKey(currentHook.HookNumber, False)
                ' A slot without a subkey keeps whatever values it already held.
                If hookKey Is Nothing Then
                    Continue For
                End If
                Try
                    currentHook.Caption = CStr(hookKey.GetValue(CaptionFieldName, String.Empty))
                    currentHook.Command = CStr(hookKey.GetValue(ObjectNameFieldName, String.Empty))
                    currentHook.Description = CStr(hookKey.GetValue(DescriptionFieldName, String.Empty))
                    ' Missing values default to empty text or 0, so an absent HookType reads as
                    ' PostTransaction and an absent Parameter as Default, never Disabled.
                    currentHook.HookType = CType(CInt(hookKey.GetValue(HookTypeFieldName, "0")), HookType)
                    currentHook.ParameterType = CType(CInt(hookKey.GetValue(ParameterFieldName, "0")), ParameterType)
                Finally
                    hookKey.Close()
                    hookKey = Nothing
                End Try
            Next
        Finally
            rmsKey.Close()
            rmsKey = Nothing
        End Try
    End Sub

    Public ReadOnly Property Hooks() As HookCollection
        Get
            Return _Hooks
        End Get
    End Property

End Class
