Imports System.Runtime.Serialization

''' <summary>
''' Represents an exception that is raised whenever a failure handling a barcode occurs.
''' </summary>
<Serializable()> _
Public Class ParseIdException
	Inherits Exception

#Region " Fields "

	''' <summary>
	''' The protected constructors take no code, so they leave this at UnknownError; the
	''' deserializing one restores the serialized code.
	''' </summary>
	Private ReadOnly _ErrorCode As ParseIdFailedErrorCode

#End Region

#Region " Constructors "

	''' <summary>
	''' Initializes a new instance of the <see cref="ParseIdException"/> class.
	''' </summary>
	''' <param name="errorCode">A <see cref="ParseIdFailedErrorCode"/> value indicating the error condition.</param>
	Public Sub New(ByVal errorCode As ParseIdFailedErrorCode)
		' The message is looked up from the code, so Message shows resource text rather than
		' the enum name.
		MyBase.New(GetErrorCodeText(errorCode))

		_ErrorCode = errorCode
	End Sub

	''' <summary>
	''' Initializes a new instance of the <see cref="ParseIdException"/> class.
	''' </summary>
	''' <param name="innerException">A <see cref="Exception"/> indicating the error condition.</param>
	Public Sub New(ByVal innerException As Exception)
		' Every wrapped exception reports UnknownError; the real cause is only in
		' InnerException.
		MyBase.New(GetErrorCodeText(ParseIdFailedErrorCode.UnknownError), innerException)
		_ErrorCode = ParseIdFailedErrorCode.UnknownError
	End Sub

	''' <summary>
	''' Initializes a new instance of the <see cref="ParseIdException"/> class.
	''' </summary>
	Protected Sub New()
		MyBase.New()
	End Sub

	''' <summary>
	''' Initializes a new instance of the <see cref="ParseIdException"/> class with a specified error message.
	''' </summary>
	''' <param name="message">The message that describes the error.</param>
	Protected Sub New(ByVal message As String)
		MyBase.New(message)
	End Sub

	''' <summary>
	''' Initializes a new instance of the <see cref="ParseIdException"/> class with a specified error message and a reference to the inner exception that is the cause of this exception.
	''' </summary>
	''' <param name="message">The error message that explains the reason for the exception.</param>
	''' <param name="innerException">The exception that is the cause of the current exception. If the <B>innerException</B> parameter is not a null reference, the current exception is raised in a <B>catch</B> block that handles the inner exception.</param>
	Protected Sub New(ByVal message As String, ByVal innerException As Exception)
		MyBase.New(message, innerException)
	End Sub

	''' <summary>
	''' Initializes a new instance of the <see cref="ParseIdException"/> class with serialized data.
	''' </summary>
	''' <param name="info">The <see cref="SerializationInfo"/> that holds the serialized object data about the exception being thrown.</param>
	''' <param name="context">The <see cref="StreamingContext"/> that contains contextual information about the source or destination.</param>
	Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
		MyBase.New(info, context)
		_ErrorCode = CType(info.GetValue("ErrorCode", GetType(ParseIdFailedErrorCode)), ParseIdFailedErrorCode)
	End Sub

#End Region

#Region " Methods "

	''' <summary>
	''' Sets the <see cref="SerializationInfo"/> with information about the exception, including the error code.
	''' </summary>
	''' <param name="info">The <see cref="SerializationInfo"/> that holds the serialized object data about the exception being thrown.</param>
	''' <param name="context">The <see cref="StreamingContext"/> that contains contextual information about the source or destination.</param>
	Public Overrides Sub GetObjectData(ByVal info As SerializationInfo, ByVal context As StreamingContext)
		MyBase.GetObjectData(info, context)
		info.AddValue("ErrorCode", _ErrorCode)
	End Sub

	''' <summary>
	''' Case Else covers UnknownError and any value outside the defined members.
	''' </summary>
	Private Shared Function GetErrorCodeText(ByVal errorCode As ParseIdFailedErrorCode) As String
		Select Case errorCode
			Case ParseIdFailedErrorCode.InvalidFormat
				' Changing these resource strings changes the text handlers see in
				' ParseIdFailedEventArgs.Exception.Message.
				Return My.Resources.InvalidFormatErrorMessage
			Case ParseIdFailedErrorCode.InvalidId
				Return My.Resources.InvalidLicenseErrorMessage
			Case Else
				Return My.Resources.UnknowParsingErrorMessage
		End Select
	End Function

#End Region

#Region " Properties "

	''' <summary>
	''' Gets the <see cref="ParseIdFailedErrorCode"/> value.
	''' </summary>
	Public ReadOnly Property ErrorCode() As ParseIdFailedErrorCode
		Get
			Return _ErrorCode
		End Get
	End Property

#End Region

End Class
