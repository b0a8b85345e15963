' Raises EventHandler and EventHandler(Of T) events so that each subscriber runs on its own, and a
' failure or delay in one handler does not hold up the others. The FireEvent overloads call every
' handler in the invocation list in turn on the calling thread. The FireEventAsync overloads start
' RaiseAsyncEvent once per handler through BeginInvoke on a private delegate and return without
' waiting. RaiseAsyncEvent then runs each handler on the target's own thread when that target
' implements ISynchronizeInvoke and needs it. Both paths pass Nothing as the sender.
Imports RALVELIX.Common
Namespace RALVELIX.Common

<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never),  _
Obsolete("Unused class, no longer maintained.")> _
Public NotInheritable Class EventsHelper
    Private Sub New()

    End Sub
    ''' <summary>
    ''' Private delegates that match the RaiseAsyncEvent signatures, giving FireEventAsync a
    ''' delegate it can start with BeginInvoke.
    ''' </summary>
    Private Delegate Sub AsyncEventHandler(Of T As EventArgs) _
        (ByVal [event] As EventHandler(Of T), ByVal args As T)
    Private Delegate Sub AsyncEventHandler _
        (ByVal [event] As EventHandler, ByVal args As EventArgs)

    <Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1031:DoNotCatchGeneralExceptionTypes", _
    Justification:="Done to prevent client excpetions from interupting event firing.")> _
    <Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1030:UseEventsWhereAppropriate", _
    Justification:="Method is used to raise events Asynchronously.")> _
    Public Shared Sub FireEvent(Of T As EventArgs)(ByVal [event] As EventHandler(Of T), ByVal args As T)
        If [event] Is Nothing Then Return
        ' Walking the invocation list instead of invoking the multicast delegate once lets a
        ' throwing handler stop only itself; with three handlers where the second throws, the
        ' first and third still run.
        For Each handler As [Delegate] In [event].GetInvocationList()
            Try
                ' DynamicInvoke wraps a handler's exception in TargetInvocationException, which
                ' the empty Catch discards before the loop moves on.
                handler.DynamicInvoke(Nothing, args)
            Catch ex As Exception
            End Try
        Next handler
    End Sub

    <Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1031:DoNotCatchGeneralExceptionTypes", _
    Justification:="Done to prevent client excpetions from interupting event firing.")> _
    <Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1030:UseEventsWhereAppropriate", _
    Justification:="Method is used to raise events Asynchronously.")> _
    Public Shared Sub FireEvent(ByVal [event] As EventHandler, ByVal args As EventArgs)
        If [event] Is Nothing Then Return
        For Each handler As [Delegate] In [event].GetInvocationList()
            Try
                handler.DynamicInvoke(Nothing, args)
            Catch ex As Exception
            End Try
        Next handler
    End Sub

    <Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1030:UseEventsWhereAppropriate", _
    Justification:="Method is used to raise events Asynchronously.")> _
    Public Shared Sub FireEventAsync(Of T As EventArgs)(ByVal [event] As EventHandler(Of T), ByVal args As T)
        If [event] Is Nothing Then Return
        ' One wrapper delegate serves every handler, and each BeginInvoke starts a separate call
        ' with no callback or state, so no result is ever collected.
        Dim ae As New AsyncEventHandler(Of T)(AddressOf RaiseAsyncEvent(Of T))
        ' Each invocation list entry is cast back to EventHandler(Of T) so it can be handed to
        ' RaiseAsyncEvent as a single handler.
        For Each handler As EventHandler(Of T) In [event].GetInvocationList()
            ae.BeginInvoke(handler, args, Nothing, Nothing)
        Next handler
    End Sub

    <Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1030:UseEventsWhereAppropriate", _
    Justification:="Method is used to raise events Asynchronously.")> _
    Public Shared Sub FireEventAsync(ByVal [event] As EventHandler, ByVal args As EventArgs)
        If [event] Is Nothing Then Return
        Dim ae As New AsyncEventHandler(AddressOf RaiseAsyncEvent)
        For Each handler As EventHandler In [event].GetInvocationList()
            ae.BeginInvoke(handler, args, Nothing, Nothing)
        Next handler
    End Sub

    Private Shared Sub RaiseAsyncEvent(Of T As EventArgs) _
        (ByVal [event] As EventHandler(Of T), ByVal args As T)
        ' A handler whose target is a synchronizing object, such as a Windows Forms control, may
        ' need to run on that object's own thread rather than this worker thread.
        Dim c As System.ComponentModel.ISynchronizeInvoke = TryCast([event].Target, System.ComponentModel.ISynchronizeInvoke)
        ' Invoke blocks this worker until the target's thread has run the handler, and the Return
        ' keeps the handler from being called a second time below.
        If c IsNot Nothing AndAlso c.InvokeRequired Then c.Invoke([event], New Object() {Nothing, args}) : Return
        [event].DynamicInvoke(Nothing, args)
    End Sub

    Private Shared Sub RaiseAsyncEvent(ByVal [event] As EventHandler, ByVal args As EventArgs)
        Dim c As System.ComponentModel.ISynchronizeInvoke = TryCast([event].Target, System.ComponentModel.ISynchronizeInvoke)
        If c IsNot Nothing AndAlso c.InvokeRequired Then c.Invoke([event], New Object() {Nothing, args}) : Return
        [event].DynamicInvoke(Nothing, args)
    End Sub
End Class

End Namespace
