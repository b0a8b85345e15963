' The tests show forms and dialogs, which must not run on several threads at once.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives a modal dialog from inside its own message loop: once a form of type T is shown, the
''' action runs on it; the form is closed afterwards if the action left it open.
''' </summary>
Public NotInheritable Class Dialogs

    Private Sub New()
    End Sub

    Public Shared Sub WhenShown(Of T As Form)(ByVal action As Action(Of T))
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick,
            Sub()
                Dim form As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) f.Visible)
                If form Is Nothing Then Return
                timer.Stop()
                timer.Dispose()
                Try
                    action(form)
                Finally
                    If form.Visible Then form.Close()
                End Try
            End Sub
        timer.Start()
    End Sub

    ''' <summary>
    ''' Calls a protected event method (OnKeyDown, OnKeyPress, WndProc...) of a control.
    ''' </summary>
    Public Shared Sub Raise(ByVal target As Object, ByVal methodName As String, ByVal ParamArray args() As Object)
        Dim method = target.GetType().GetMethods(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public).
            First(Function(m) m.Name = methodName AndAlso m.GetParameters().Length = args.Length AndAlso
                      m.GetParameters().Select(Function(p, i) p.ParameterType.IsAssignableFrom(args(i).GetType()) OrElse p.ParameterType.IsByRef).All(Function(ok) ok))
        method.Invoke(target, args)
    End Sub

End Class
