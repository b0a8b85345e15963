Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the modal dialogs a job opens: each step waits until the newest open form is of its
''' type (and ready, when a condition is given), then acts on it from that form's message loop.
''' </summary>
Friend NotInheritable Class UiDriver

    Private ReadOnly m_Steps As New Queue(Of Tuple(Of Func(Of Form, Boolean), Action(Of Form)))
    Private m_Error As Exception

    Public Function [When](Of TForm As Form)(ByVal act As Action(Of TForm)) As UiDriver
        Return [When](Of TForm)(Function(f) True, act)
    End Function

    Public Function [When](Of TForm As Form)(ByVal ready As Func(Of TForm, Boolean), ByVal act As Action(Of TForm)) As UiDriver
        m_Steps.Enqueue(Tuple.Create(Of Func(Of Form, Boolean), Action(Of Form))(
            Function(f) TypeOf f Is TForm AndAlso ready(DirectCast(f, TForm)), Sub(f) act(DirectCast(f, TForm))))
        Return Me
    End Function

    ''' <summary>Answers the next message box with the button of the given text; the message is kept.</summary>
    Public Function Answer(ByVal buttonText As String, Optional ByVal messages As List(Of String) = Nothing) As UiDriver
        m_Steps.Enqueue(Tuple.Create(Of Func(Of Form, Boolean), Action(Of Form))(
            Function(f) f.GetType().Name = "InternalRalvelixMessageBox",
            Sub(f)
                If messages IsNot Nothing Then messages.Add(Find(Of Label)(f, "lblMessageText").Text)
                Dim button As Button = f.Controls.Find("tlpButtons", True)(0).Controls.OfType(Of Button)().
                    First(Function(b) b.Visible AndAlso String.Equals(b.Text.Replace("&", ""), buttonText, StringComparison.OrdinalIgnoreCase))
                button.PerformClick()
            End Sub))
        Return Me
    End Function

    ''' <summary>Runs the job; fails when a step throws, when a step is never reached, or after 60 seconds.</summary>
    Public Sub Run(ByVal job As Action)
        If SynchronizationContext.Current Is Nothing OrElse Not TypeOf SynchronizationContext.Current Is WindowsFormsSynchronizationContext Then
            SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
        End If
        Dim deadline As DateTime = DateTime.Now.AddSeconds(60)
        Dim busy As Boolean
        Dim lastTop As Form = Nothing
        Dim idleTop As Form = Nothing
        Dim closing As Form = Nothing
        Dim onIdle As EventHandler = Sub() idleTop = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Visible)
        AddHandler Application.Idle, onIdle
        ' An exception the job lets out of an event handler fails the test; left to the runtime, it
        ' would end the message loops the job waits in.
        Dim onException As Threading.ThreadExceptionEventHandler = Sub(sender, e) If m_Error Is Nothing Then m_Error = e.Exception
        AddHandler Application.ThreadException, onException
        Using timer As New System.Windows.Forms.Timer With {.Interval = 100}
            AddHandler timer.Tick,
                Sub()
                    If busy Then Return
                    Dim top As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Visible)
                    If m_Error Is Nothing AndAlso DateTime.Now > deadline Then m_Error = New TimeoutException("Steps left: " & m_Steps.Count & ", on top: " & If(top Is Nothing, "nothing", top.GetType().Name & " " & String.Join(" | ", top.Controls.Find("lblMessageText", True).Select(Function(c) c.Text))))
                    If m_Error IsNot Nothing Then
                        ' A form that would not close on the last tick (its handlers fail again) is disposed.
                        If top IsNot Nothing AndAlso top Is closing Then
                            top.Dispose()
                        ElseIf top IsNot Nothing Then
                            closing = top
                            top.Close()
                        End If
                        Return
                    End If
                    ' A form is acted on once its own message loop has gone idle and it has stayed on top
                    ' for a whole tick.
                    Dim settled As Boolean = top IsNot Nothing AndAlso top Is lastTop AndAlso top Is idleTop
                    lastTop = top
                    If Not settled OrElse m_Steps.Count = 0 OrElse Not m_Steps.Peek().Item1(top) Then Return
                    lastTop = Nothing
                    Dim [step] = m_Steps.Dequeue()
                    busy = True
                    top.BeginInvoke(New MethodInvoker(
                        Sub()
                            busy = False
                            Try
                                [step].Item2.Invoke(top)
                            Catch ex As Exception
                                m_Error = ex
                            End Try
                        End Sub))
                End Sub
            timer.Start()
            Try
                job()
            Finally
                timer.Stop()
                RemoveHandler Application.Idle, onIdle
                RemoveHandler Application.ThreadException, onException
            End Try
        End Using
        If m_Error IsNot Nothing Then Throw New Exception("A step failed", m_Error)
        Assert.True(m_Steps.Count = 0, m_Steps.Count & " step(s) were never reached")
    End Sub

    Public Shared Function Find(Of TControl As Control)(ByVal form As Control, ByVal name As String) As TControl
        Dim found As Control() = form.Controls.Find(name, True)
        If found.Length = 0 Then Throw New ArgumentException("No control " & name & " on " & form.Name)
        Return DirectCast(found(0), TControl)
    End Function

    Public Shared Sub Click(ByVal form As Control, ByVal name As String)
        Find(Of Button)(form, name).PerformClick()
    End Sub

    Public Shared Sub SetText(ByVal form As Control, ByVal name As String, ByVal text As String)
        Dim box As Control = Find(Of Control)(form, name)
        box.Text = text
        ' Bindings write back on validation.
        For Each binding As Binding In box.DataBindings
            binding.WriteValue()
        Next
    End Sub

End Class
