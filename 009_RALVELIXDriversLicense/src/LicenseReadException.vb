Imports System.ComponentModel
Imports System.Runtime.Serialization

''' <summary>
''' Represents an exception that occurs whenever an error occurs during parsing of a drivers license.
''' </summary>
<System.Serializable()> _
<EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
Public Class LicenseReadException
	Inherits Exception

#Region " Constructors "

	''' <summary>
	''' Initializes a new instance of the <see cref="LicenseReadException"/> class.
	''' </summary>
	Public Sub New()
		' The four constructors follow the usual exception pattern, so it can be created,
		' wrapped and rethrown like any framework exception.
		MyBase.New()
	End Sub

	''' <summary>
	''' Initializes a new instance of the <see cref="LicenseReadException"/> class with a specified error message.
	''' </summary>
	''' <param name="message">The message that describes the error.</param>
	Public Sub New(ByVal message As String)
		MyBase.New(message)
	End Sub

	''' <summary>
	''' Initializes a new instance of the <see cref="LicenseReadException"/> class with a specified error message and a reference to the inner exception that is the cause of this exception.
	''' </summary>
	''' <param name="message">The error message that explains the reason for the exception.</param>
	''' <param name="innerException">The exception that is the cause of the current exception. If the <B>innerException</B> parameter is not a null reference, the current exception is raised in a <B>catch</B> block that handles the inner exception.</param>
	Public Sub New(ByVal message As String, ByVal innerException As Exception)
		MyBase.New(message, innerException)
	End Sub

	''' <summary>
	''' Initializes a new instance of the <see cref="LicenseReadException"/> class with serialized data.
	''' </summary>
	''' <param name="info">The <see cref="SerializationInfo"/> that holds the serialized object data about the exception being thrown.</param>
	''' <param name="context">The <see cref="StreamingContext"/> that contains contextual information about the source or destination.</param>
	Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
		' Required together with the Serializable attribute so the exception can be rebuilt
		' from serialized data, for example when crossing an application domain.
		MyBase.New(info, context)
	End Sub

#End Region

End Class
