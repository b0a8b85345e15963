''' <summary>
''' Provides a context when handling a failure to parse an object.
''' </summary>
Public Class ParseIdFailedEventArgs
	Inherits EventArgs

#Region " Fields "

	Private ReadOnly _Exception As ParseIdException
	''' <summary>
	''' IdParserControl puts this text back into the control when no handler sets Handled. It
	''' may be empty.
	''' </summary>
	Private ReadOnly _RawData As String

#End Region

#Region " Constructors "

	''' <summary>
	''' Initializes a new instance of the <see cref="ParseIdFailedEventArgs"/> class.
	''' </summary>
	''' <param name="rawData">The raw data object that was unable to be parsed.</param>
	''' <param name="exception">The <see cref="ParseIdException"/> that wraps the original error condition.</param>
	Friend Sub New(ByVal rawData As String, ByVal exception As ParseIdException)
		' Neither argument is checked. IdParserControl always passes the ParseIdException it
		' caught.
		_Exception = exception
		_RawData = rawData
	End Sub

#End Region

#Region " Properties "

	''' <summary>
	''' Gets the <see cref="ParseIdException"/> that was raised during the parsing.
	''' </summary>
	Public ReadOnly Property Exception As ParseIdException
		Get
			Return _Exception
		End Get
	End Property

	''' <summary>
	''' Gets or sets whether the parse error has been handled by the event consumer.
	''' </summary>
	Public Property Handled As Boolean

	''' <summary>
	''' Gets the raw data object.
	''' </summary>
	Public ReadOnly Property RawData As String
		Get
			Return _RawData
		End Get
	End Property

#End Region

End Class
