''' <summary>
''' Acts on a dialog once it is shown: a Windows Forms timer on the test's thread keeps looking
''' for an open form that fits, as a user would wait for the window.
''' </summary>
Friend NotInheritable Class DialogDriver

    Private Sub New()
    End Sub

    Friend Shared Sub WhenShown(ByVal fits As Func(Of Form, Boolean), ByVal act As Action(Of Form))
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   Dim form As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Visible AndAlso fits(f))
                                   If form Is Nothing Then Return
                                   timer.Stop()
                                   timer.Dispose()
                                   act(form)
                               End Sub
        timer.Start()
    End Sub

    Friend Shared Function Find(Of T As Control)(ByVal parent As Control, ByVal name As String) As T
        Return DirectCast(parent.Controls.Find(name, True).Single(), T)
    End Function

End Class
