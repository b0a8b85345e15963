Imports System.ComponentModel
Imports System.Diagnostics.CodeAnalysis
Imports System.Timers
Imports System.Windows.Forms
Imports RALVELIX.Common
''' <summary>
''' Represents a control that will parse text input from a Drivers License into an <see cref="IDriversLicense"/> instance.
''' </summary>
<EditorBrowsable(EditorBrowsableState.Never)> _
<Obsolete("This control should be dropped in lieu of using IdentificationParser methods.")> _
Public Partial Class LicenseParserControl
	Inherits TextBox

#Region " Fields "

	''' <summary>
	''' Return presses since the last parse; reset whenever a parse runs.
	''' </summary>
	Private _CarriageReturnCount As Integer
	''' <summary>
	''' Matches DefaultValue(1). Zero or a negative value disables parsing on Return.
	''' </summary>
	Private _CarriageReturnThreshold As Integer = 1

	Private _HasErrors As Boolean

	Private _License As IDriversLicense

	''' <summary>
	''' True between STX and ETX. While it is set, Return presses are not counted and parsing
	''' waits for ETX.
	''' </summary>
	Private _StxCharPresent As Boolean

#End Region

#Region " Events "

	''' <summary>
	''' Occurs when a drivers license has been parsed successfully.
	''' </summary>
	Public Event LicenseParsed As EventHandler(Of DriversLicenseEventArgs)

	''' <summary>
	''' Carries no details; handlers read HasErrors, and License is Nothing at that point.
	''' </summary>
	Public Event LicenseParseError As EventHandler

#End Region

#Region " Constructors "

	''' <summary>
	''' Creates a new instance of the <see cref="LicenseParserControl"/> control.
	''' </summary>
	Public Sub New()
		MyBase.New()

		InitializeComponent()
	End Sub

#End Region

#Region " Methods "

	''' <summary>
	''' Sets the state of the parsing error flag to false.
	''' </summary>
	Protected Sub ClearParseError()
		_HasErrors = False
	End Sub

	Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
		' Return should always act, no matter what happens next.
		If e.KeyCode <> Keys.Return AndAlso e.KeyCode <> Keys.Return Then
			MyBase.OnKeyDown(e)
		ElseIf _CarriageReturnThreshold >= 1 AndAlso Not _StxCharPresent Then
			' With a threshold of 2, the first Return passes into the text and the second
			' triggers the parse.
			_CarriageReturnCount += 1
			If _CarriageReturnCount >= _CarriageReturnThreshold Then
				e.Handled = True
				e.SuppressKeyPress = True

				' Reset the threshold counter.
				_CarriageReturnCount = 0

				Me.ParseText()

				' Still passed to the base so KeyDown subscribers see the key, already marked
				' handled.
				MyBase.OnKeyDown(e)
			Else
				MyBase.OnKeyDown(e)
			End If
		Else
			MyBase.OnKeyDown(e)
		End If
	End Sub

	Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
		' Capture the TAB key to force a parse.
		If e.KeyChar = ChrW(Keys.Tab) Then
			' Tab is kept out of the text and serves as a manual parse trigger.
			e.Handled = True
			Me.ParseText()
		ElseIf e.KeyChar = Common.Convert.StxAsChar Then
			' The STX character itself is never added to the text.
			_StxCharPresent = True

			e.Handled = True
		ElseIf e.KeyChar = Common.Convert.EtxAsChar AndAlso _StxCharPresent Then
			' ETX only ends a read opened by STX; a stray ETX falls through to the base like
			' any other key.
			e.Handled = True
			Me.ParseText()
		End If

		' Always called; characters marked Handled above are not inserted by the text box.
		MyBase.OnKeyPress(e)
	End Sub

	''' <summary>
	''' Raises the <see cref="LicenseParsed"/> event.
	''' </summary>
	''' <param name="e">A <see cref="DriversLicenseEventArgs"/> that contains the event data.</param>
	Protected Overridable Sub OnLicenseParsed(ByVal e As DriversLicenseEventArgs)
		If e Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(DriversLicenseEventArgs))

		RaiseEvent LicenseParsed(Me, e)
	End Sub

	''' <summary>
	''' Raises the <see cref="LicenseParseError"/> event.
	''' </summary>
	''' <param name="e">A <see cref="EventArgs"/> that contains the event data.</param>
	Protected Overridable Sub OnLicenseParseError(ByVal e As EventArgs)
		If e Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(EventArgs))

		RaiseEvent LicenseParseError(Me, e)
	End Sub

	''' <summary>
	''' Parses the Text of the control into an <see cref="IDriversLicense"/> instance.
	''' </summary>
	<SuppressMessage("Microsoft.Design", "CA1031:DoNotCatchGeneralExceptionTypes", Justification:="Used to wrap any exceptions in a custom exception.")>
       Protected Overridable Sub ParseText()
           ' Cleared first so the next read starts fresh even when this parse fails.
           _CarriageReturnCount = 0
           _StxCharPresent = False

           ' Make sure that we have something to attempt to parse.
           If String.IsNullOrEmpty(Me.Text) Then
               SetParseError()

               Exit Sub
           End If

           Try
               Dim license As IDriversLicense = LicenseParser.Parse(Me.Text)

               ' Condition inserted to guard against US Postal PCC DLs
               If license.BirthDate.Equals(Date.MinValue) Then
                   SetParseError()

                   Exit Sub
               End If

               ClearParseError()

               ' Stored before the event is raised so handlers can read the License property.
               _License = license

               OnLicenseParsed(New DriversLicenseEventArgs(license))
           Catch ex As Exception
               ' This also catches exceptions thrown by LicenseParsed handlers, which then turn
               ' the result into an error and clear License.
               SetParseError()
           End Try
       End Sub

       ''' <summary>
       ''' Legacy method signature.  Use <see cref="LicenseParserControl.ParseText"/> instead.
       ''' </summary>
       <EditorBrowsable(EditorBrowsableState.Never)> _
       <Obsolete("This should not be an externally available method.", True)> _
       Public Sub Parse()
           ' Marked obsolete as an error, so source that calls it no longer compiles.
           Me.ParseText()
       End Sub


       ''' <summary>
       ''' Sets the state of the parsing error flag to true.
       ''' </summary>
       Protected Sub SetParseError()
           _HasErrors = True
           ' A failed parse never leaves an earlier result in License.
           _License = Nothing

           OnLicenseParseError(EventArgs.Empty)
       End Sub

#End Region

#Region " Properties "

       ''' <summary>
       ''' Gets or sets the threshold of Carriage Return characters that can be read before triggering a Parse.  The AutoParse will only be triggered when the Return Key is pressed.
       ''' </summary>
       <Category("Behavior")> _
       <Description("Reprents the number of Carriage Return characters that are needed to trigger a parsing of the Text.  A value of 0 disables auto-parsing.")> _
       <DefaultValue(1)> _
       Public Property CarriageReturnThreshold() As Integer
           Get
               Return _CarriageReturnThreshold
           End Get
           Set(value As Integer)
               ' No range check is made; OnKeyDown treats any value below 1 as disabled.
               If value <> CarriageReturnThreshold Then
                   _CarriageReturnThreshold = value
               End If
           End Set
       End Property

       ''' <summary>
       ''' Gets a value indicating whether the parsing resulted in an error condition.
       ''' </summary>
       <Browsable(False)> _
       Public ReadOnly Property HasErrors() As Boolean
           Get
               Return _HasErrors
           End Get
       End Property

       ''' <summary>
       ''' Gets the <see cref="IDriversLicense"/> from the parsing operation.
       ''' </summary>
       <Browsable(False)> _
       Public ReadOnly Property License() As IDriversLicense
           Get
               Return _License
           End Get
       End Property

#End Region

   End Class
