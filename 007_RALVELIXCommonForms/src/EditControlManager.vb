Option Strict On
Option Explicit On
Option Infer Off

Imports System.ComponentModel
Imports System.Windows.Forms

''' <summary>
''' ProvideProperty pairs with GetTrackingEnabled and SetTrackingEnabled to show TrackingEnabled
''' on each control in the designer. The Obsolete error flag makes every reference to this class
''' fail to compile.
''' </summary>
<ProvideProperty("TrackingEnabled", GetType(TextBoxBase))> _
<EditorBrowsable(EditorBrowsableState.Never)> _
<Obsolete("Unused class.", True)> _
Public Class EditControlManager
    Inherits Component
    Implements IExtenderProvider

#Region " Component Designer generated code "

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New(ByVal container As IContainer)
        ' This runs InitializeComponent before the component joins the container.
        MyClass.New()

        'Required for Windows.Forms Class Composition Designer support
        If (container IsNot Nothing) Then
            container.Add(Me)
        End If

    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        ' This call is required by the Component Designer.
        InitializeComponent()

    End Sub

    'Component overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes sure the base Dispose runs even if disposing the owned components
        ' throws.
        Try
            If disposing Then
                'Dispose the components owned by this component.
                If (components IsNot Nothing) Then
                    components.Dispose()
                End If

            End If

        Finally
            MyBase.Dispose(disposing)
        End Try

    End Sub

    'Required by the Component Designer
    Private components As IContainer

    ' NOTE: The following procedure is required by the Component Designer
    ' It can be modified using the Component Designer.  Do not modify it
    ' using the code editor.
    <DebuggerStepThrough()> Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
    End Sub

#End Region

#Region " Private member variables "
    Private m_CurrentControl As TextBoxBase
    Private m_List As Dictionary(Of TextBoxBase, Boolean)

#End Region

#Region " Event definitions "

    Public Event ActiveControlChanged As EventHandler

#End Region

#Region " Private methods and functions "

#Region " Event handlers "

    Private Sub TextBoxBase_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Assign the current control to the member variable (if the control has been added to the list)
        Dim Ctrl As TextBoxBase = TryCast(sender, TextBoxBase)
        If Ctrl Is Nothing Then
            Exit Sub
        End If

        ' Getting focus again without losing it first raises no second change event.
        If Ctrl Is ActiveControl Then
            Exit Sub
        End If

        ' Only wired controls reach this handler, so the dictionary is not consulted here.
        m_CurrentControl = Ctrl
        ' Raise the changed event
        OnActiveControlChanged(EventArgs.Empty)
    End Sub

    Private Sub TextBoxBase_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Ctrl As TextBoxBase = TryCast(sender, TextBoxBase)
        If Ctrl Is Nothing Then
            Exit Sub
        End If

        ' The field is cleared first, so handlers see no active control.
        If Ctrl Is ActiveControl Then
            ' Unassign the current control
            m_CurrentControl = Nothing

            ' Raise the changed event
            OnActiveControlChanged(EventArgs.Empty)
        End If
    End Sub

#End Region

#Region " Function for the control list "

    Private Sub UnwireControl(ByVal control As TextBoxBase)
        If control Is Nothing Then
            Exit Sub
        End If

        RemoveHandler control.GotFocus, AddressOf TextBoxBase_GotFocus
        RemoveHandler control.LostFocus, AddressOf TextBoxBase_LostFocus

    End Sub

    Private Sub WireControl(ByVal control As TextBoxBase)
        If control Is Nothing Then
            Exit Sub
        End If

        AddHandler control.GotFocus, AddressOf TextBoxBase_GotFocus
        AddHandler control.LostFocus, AddressOf TextBoxBase_LostFocus

    End Sub
#End Region

#End Region

#Region " Protected methods and functions "

    Protected Overridable Sub OnActiveControlChanged(ByVal e As EventArgs)
        ' A Nothing argument is replaced so that handlers never receive Nothing.
        If e Is Nothing Then
            e = EventArgs.Empty
        End If

        RaiseEvent ActiveControlChanged(Me, e)
    End Sub

    Protected ReadOnly Property ControlList() As Dictionary(Of TextBoxBase, Boolean)
        Get
            ' The dictionary is created on first use, so ControlList never returns Nothing.
            If m_List Is Nothing Then
                m_List = New Dictionary(Of TextBoxBase, Boolean)()
            End If

            Return m_List
        End Get
    End Property

#End Region

#Region " Public methods and functions "

    Public Function CanExtend(ByVal extendee As Object) As Boolean Implements IExtenderProvider.CanExtend
        ' If the extendee is a TextBoxBase, return True
        Return TypeOf extendee Is TextBoxBase
    End Function

    ''' <summary>
    ''' Nothing and unregistered controls both read as not tracked.
    ''' </summary>
    Public Function GetTrackingEnabled(ByVal control As TextBoxBase) As Boolean

        ' Return False if they sent a nothing reference
        If control Is Nothing Then
            Return False
        End If

        ' Return FALSE if the control hasn't been added
        If Not ControlList.ContainsKey(control) Then
            Return False
        End If

        ' Return the value
        Return ControlList.Item(control)
    End Function

    ''' <summary>
    ''' Removing a control that was never registered does nothing and does not throw.
    ''' </summary>
    Public Sub Remove(ByVal control As TextBoxBase)
        If control Is Nothing Then
            Exit Sub
        End If

        ' Unwire the control
        UnwireControl(control)
        If control Is ActiveControl Then
            m_CurrentControl = Nothing
            OnActiveControlChanged(EventArgs.Empty)
        End If

        ' Remove it from our list
        ControlList.Remove(control)
    End Sub

    Public Sub RemoveAll()
        ' Keys is only read inside the loop. The dictionary is cleared afterwards, because
        ' changing it during enumeration would throw.
        For Each C As TextBoxBase In ControlList.Keys
            ' Unwire the control
            UnwireControl(C)
        Next

        ' Clear the list
        ControlList.Clear()
        If ActiveControl IsNot Nothing Then
            m_CurrentControl = Nothing
            OnActiveControlChanged(EventArgs.Empty)
        End If
    End Sub

    Public Sub SetTrackingEnabled(ByVal control As TextBoxBase, ByVal enabled As Boolean)
        ' We can't set a property on a NULL/Nothing object, so throw an exception
        If control Is Nothing Then
            ExceptionHelper.ThrowNullObjectArgumentNullException("control", GetType(Control))
        End If

        If ControlList.ContainsKey(control) Then
            ' An unchanged value exits early. Without this, a repeated True would run
            ' AddHandler again, and each focus change would then raise the event twice.
            If enabled = ControlList.Item(control) Then
                Exit Sub
            Else
                ControlList.Item(control) = enabled
            End If
        Else
            ' Add it to the list
            ControlList.Add(control, enabled)
        End If

        If enabled Then
            WireControl(control)
        Else
            ' A new control added as disabled is still unwired. RemoveHandler for a handler
            ' that was never added does nothing.
            UnwireControl(control)
            If control Is ActiveControl Then
                m_CurrentControl = Nothing
                OnActiveControlChanged(EventArgs.Empty)
            End If
        End If

    End Sub

#End Region

#Region " Properties "

    ''' <returns>
    ''' Returns the TextBoxBase that last gained focus.
    ''' </returns>
    ''' <remarks>
    ''' Returns the control that last gained focus.
    ''' </remarks>
    Public ReadOnly Property ActiveControl() As TextBoxBase
        Get
            Return m_CurrentControl
        End Get
    End Property

    ''' <returns>Returns True if the ActiveControl is left open for text entry.</returns>
    ''' <remarks>Returns True if the ActiveControl is left open for text entry.</remarks>
    Public ReadOnly Property ActiveControlCanClear() As Boolean
        Get
            If ActiveControl Is Nothing Then
                Return False
            End If

            ' Clearing depends only on ReadOnly, so an empty, writable box still reports True.
            Return (ActiveControl.ReadOnly = False)
        End Get
    End Property


    ''' <returns>Returns True if the ActiveControl has any text selected and the text can be copied.</returns>
    ''' <remarks>Returns True if the ActiveControl has any text selected and the text can be copied.</remarks>
    Public ReadOnly Property ActiveControlCanCopy() As Boolean
        Get
            If ActiveControl Is Nothing Then
                Return False
            End If

            Return (ActiveControl.SelectionLength > 0)
        End Get
    End Property

    ''' <returns>Returns True if the ActiveControl has any text selected and the text can be cut.</returns>
    ''' <remarks>Returns True if the ActiveControl has any text selected and the text can be cut.</remarks>
    Public ReadOnly Property ActiveControlCanCut() As Boolean
        Get
            ' Cut needs a selection and a box that is not ReadOnly. CanDelete adds only a text
            ' check, and any selection implies text. For example, SelectionLength 2 with
            ' ReadOnly False gives True; with ReadOnly True it gives False.
            If ActiveControlCanCopy = False OrElse (ActiveControlCanClear = False AndAlso ActiveControlCanDelete = False) Then
                Return False
            Else
                Return True
            End If
        End Get
    End Property

    ''' <returns>Returns True if the ActiveControl is left open for text entry and has any text.</returns>
    ''' <remarks>Returns True if the ActiveControl is left open for text entry and has any text.</remarks>
    Public ReadOnly Property ActiveControlCanDelete() As Boolean
        Get
            If ActiveControl Is Nothing Then
                Return False
            End If

            If ActiveControl.TextLength <= 0 OrElse ActiveControl.ReadOnly Then
                Return False
            Else
                Return True
            End If
        End Get
    End Property

    ''' <returns>Returns True if the ActiveControl is left open for text entry.</returns>
    ''' <remarks>Returns True if the ActiveControl is left open for text entry.</remarks>
    Public ReadOnly Property ActiveControlCanPaste() As Boolean
        Get
            If ActiveControl Is Nothing Then
                Return False
            End If

            Return (ActiveControl.ReadOnly = False)
        End Get
    End Property

    ''' <returns>Returns True if the ActiveControl has any text and not all text is selected.</returns>
    ''' <remarks>Returns True if the ActiveControl has any text and not all text is selected.</remarks>
    Public ReadOnly Property ActiveControlCanSelectAll() As Boolean
        Get
            If ActiveControl Is Nothing Then
                Return False
            End If

            ' Select all is offered only when there is text and some of it is unselected. For
            ' example, TextLength 5 with SelectionLength 5 gives False, and with
            ' SelectionLength 3 gives True.
            If ActiveControl.TextLength <= 0 OrElse ActiveControl.TextLength = ActiveControl.SelectionLength Then
                Return False
            Else
                Return True
            End If
        End Get
    End Property

    ''' <returns>Returns True if the ActiveControl has available undo steps.</returns>
    ''' <remarks>Returns True if the ActiveControl has available undo steps.</remarks>
    Public ReadOnly Property ActiveControlCanUndo() As Boolean
        Get
            If ActiveControl Is Nothing Then
                Return False
            End If

            Return ActiveControl.CanUndo
        End Get
    End Property

#End Region

End Class
