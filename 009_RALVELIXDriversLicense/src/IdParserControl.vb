Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Text
Imports System.Timers
Imports System.Windows.Forms
Imports RALVELIX.Common

''' <summary>
''' Represents a component that is responsible for monitoring the input of an ID Scanner in order to parse the information.
''' </summary>
<ProvideProperty("MonitorInput", GetType(Control))> _
Public Class IdParserControl
	Inherits Component
	Implements IExtenderProvider

#Region " Constants and Pre-compiled Regular Expressions "

	''' <summary>
	''' Only these characters begin a scan; other keystrokes reach the control untouched until
	''' one of them is typed.
	''' </summary>
	Private Shared ReadOnly AtSymbol As Char = "@"c
	Private Shared ReadOnly PercentSign As Char = "%"c
	Private Shared ReadOnly Semicolon As Char = ";"c
#End Region

#Region " Fields "

	''' <summary>
	''' The buffer and the timer exist only while a scan is being collected, and both are
	''' Nothing between scans.
	''' </summary>
	Private _InputBuffer As StringBuilder
	Private _InputBufferTimer As Timers.Timer

	''' <summary>
	''' Controls whose key events are hooked. It is checked before hooking so the handlers are
	''' never attached twice.
	''' </summary>
	Private ReadOnly _MonitoredControls As New List(Of Control)
#End Region

#Region " Event Handlers "

	''' <summary>
	''' Occurs when an ID has been parsed successfully.
	''' </summary>
	Public Event IdParsed As EventHandler(Of IdentificationDataEventArgs)

	''' <summary>
	''' Occurs when a parsing error has occured.
	''' </summary>
	Public Event ParsingError As EventHandler(Of ParseIdFailedEventArgs)

#End Region

#Region " Constructors "

	''' <summary>
	''' Creates a new instance of the <see cref="IdParserControl"/> component.
	''' </summary>
	Public Sub New()
		MyBase.New()

		' Keep equal to the DefaultValue(100) attribute, or the designer will serialize the
		' default as a changed value.
		Me.InputBufferTimeout = 100
	End Sub

	''' <summary>
	''' Initializes a new instance of the <see cref="IdParserControl"/> class.
	''' </summary>
	''' <param name="container">An <see cref="IContainer"/> value that represents the container within which this component instance should be parented.</param>
	Public Sub New(ByVal container As IContainer)
		Me.New()

		If container Is Nothing Then Throw New ArgumentNullException("container")

		' Adding to the container lets the form dispose this component along with its other
		' components.
		container.Add(Me)
	End Sub

#End Region


#Region " Methods "


	''' <summary>
	''' Timer callback that attempts to parse the input buffer as a scanned ID.
	''' </summary>
	''' <param name="sender">The object that raised this event.</param>
	''' <param name="e">The <see cref="EventArgs"/> object that contains the event data.</param>
	Private Sub InputBufferTimer_Elapsed(ByVal sender As Object, ByVal e As EventArgs)
		Dim rawData As String = String.Empty
		Try
			' The timer repeats by default, so it is stopped first to keep Elapsed from firing
			' again while parsing and the events run.
			_InputBufferTimer.Stop()

			If _InputBuffer IsNot Nothing Then rawData = _InputBuffer.ToString

			' SynchronizingObject is the monitored control, so this handler and both events
			' run on that control's UI thread.
			Dim idData As IIdentificationData = IdParser.Parse(rawData)

			RaiseEvent IdParsed(Me, New IdentificationDataEventArgs(idData))
		Catch ex As ParseIdException
			Dim args As New ParseIdFailedEventArgs(rawData, ex)
			RaiseEvent ParsingError(Me, args)
			' The keystrokes were kept out of the control, so when no handler sets Handled the
			' raw text is put back. For example, a failed read "%ABC" then appears in the box.
			If Not args.Handled Then
				Dim tb As TextBoxBase = TryCast(_InputBufferTimer.SynchronizingObject, TextBoxBase)
				If tb IsNot Nothing Then
					tb.AppendText(rawData)
				Else
					Dim cbo As ComboBox = TryCast(_InputBufferTimer.SynchronizingObject, ComboBox)
					If cbo IsNot Nothing Then
						cbo.Text = rawData
					End If
				End If
			End If
		Finally
			' Runs on success and on failure alike, so the next trigger character always
			' starts a fresh buffer and timer.
			_InputBufferTimer = Nothing
			If _InputBuffer IsNot Nothing Then _InputBuffer = Nothing
		End Try
	End Sub

	''' <summary>
	''' During a scan, Down and Ctrl+J are recorded as line breaks, and Return is swallowed
	''' without adding one.
	''' </summary>
	Private Sub Parent_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
		If _InputBuffer IsNot Nothing Then
			If e.KeyCode = Keys.Down Then
				e.Handled = True
				_InputBuffer.AppendLine()
			ElseIf e.KeyCode = Keys.J AndAlso e.Control Then
				e.Handled = True
				_InputBuffer.AppendLine()
			ElseIf e.KeyCode = Keys.Return Then
				e.Handled = True
			End If

			' Suppressing the key press keeps KeyPress from firing for these keys, so Ctrl+J
			' does not add a second line break.
			e.SuppressKeyPress = e.Handled
		End If
	End Sub

	Private Sub Parent_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
		' Trigger characters that arrive after a scan has started are appended like any other
		' character.
		If _InputBuffer Is Nothing AndAlso (e.KeyChar = AtSymbol OrElse e.KeyChar = Semicolon OrElse e.KeyChar = PercentSign) Then
			_InputBuffer = New StringBuilder
			_InputBufferTimer = New Timers.Timer
			_InputBufferTimer.Interval = Me.InputBufferTimeout
			' sender is always a Control here, since the handlers are only attached in
			' StartMonitoringControl.
			_InputBufferTimer.SynchronizingObject = DirectCast(sender, Control)

			AddHandler _InputBufferTimer.Elapsed, AddressOf InputBufferTimer_Elapsed
		End If

		If _InputBuffer IsNot Nothing Then
			' Restarting on every character ends the scan InputBufferTimeout after the last
			' key. With 100 ms, a pause longer than that ends the read, and the characters
			' that follow go straight into the control.
			_InputBufferTimer.Stop()

			e.Handled = True
			_InputBuffer.Append(e.KeyChar)

			_InputBufferTimer.Start()
		End If
	End Sub

#Region " IExtenderProvider Members "

	''' <summary>
	''' Returns whether the component can extend properties to the specified extendee.
	''' </summary>
	''' <param name="extendee">The object to receive the property.</param>
	''' <returns>True if this component can provide extender properties to the specified object, otherwise false.</returns>
	Public Function CanExtend(ByVal extendee As Object) As Boolean Implements IExtenderProvider.CanExtend
		' Any Control is accepted here, but GetMonitorInput and SetMonitorInput ignore
		' everything except text boxes and combo boxes.
		Return extendee IsNot Nothing AndAlso TypeOf extendee Is Control
	End Function

	''' <summary>
	''' Gets the value of the extender property <see cref="MonitorInput"/>.
	''' </summary>
	''' <param name="control">The <see cref="Control"/> to retrieve the input status of.</param>
	Public Function GetMonitorInput(ByVal control As Control) As Boolean
		If Not IsValidControl(control) Then Return False

		Return _MonitoredControls.Contains(control)
	End Function

	''' <summary>
	''' Returns if the control is a valid control that can be monitored.
	''' </summary>
	''' <param name="control">The control to check.</param>
	''' <returns>True if the control is valid, otherwise false.</returns>
	Private Shared Function IsValidControl(ByVal control As Control) As Boolean
		Return control IsNot Nothing AndAlso (TypeOf control Is TextBoxBase OrElse TypeOf control Is ComboBox)
	End Function

	''' <summary>
	''' Callers must check _MonitoredControls first; a second call would attach the handlers
	''' twice.
	''' </summary>
	Private Sub StartMonitoringControl(ByVal control As Control)
		AddHandler control.KeyDown, AddressOf Parent_KeyDown
		AddHandler control.KeyPress, AddressOf Parent_KeyPress

		_MonitoredControls.Add(control)
	End Sub

	Private Sub StopMonitoringControl(ByVal control As Control)
		RemoveHandler control.KeyDown, AddressOf Parent_KeyDown
		RemoveHandler control.KeyPress, AddressOf Parent_KeyPress

		_MonitoredControls.Remove(control)
	End Sub

	''' <summary>
	''' Sets the value of the extender property <see cref="MonitorInput"/>.
	''' </summary>
	''' <param name="control">The control to monitor.</param>
	''' <param name="monitor">True to monitor input, False to stop monitoring input.</param>
	Public Sub SetMonitorInput(ByVal control As Control, ByVal monitor As Boolean)
		If Not IsValidControl(control) Then Exit Sub

		Dim is_monitoring As Boolean = _MonitoredControls.Contains(control)

		' Acting only on a change keeps repeated sets from hooking or unhooking the handlers
		' twice.
		If is_monitoring AndAlso Not monitor Then
			StopMonitoringControl(control)
		ElseIf Not is_monitoring AndAlso monitor Then
			StartMonitoringControl(control)
		End If
	End Sub

#End Region

#End Region

#Region " Properties "

	''' <summary>
	''' Gets or sets the input buffer timeout.
	''' </summary>
	<DefaultValue(100)> _
	Public Property InputBufferTimeout As Integer
#End Region

End Class
