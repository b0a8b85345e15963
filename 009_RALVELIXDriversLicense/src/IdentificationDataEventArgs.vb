''' <summary>
''' Represents a class that consumes event data from <see cref="IIdentificationData"/>.
''' </summary>
Public Class IdentificationDataEventArgs
	Inherits EventArgs

#Region " Fields "

	Private ReadOnly _IdentificationData As IIdentificationData

#End Region

#Region " Constructors "

	''' <summary>
	''' Creates a new instance of the <see cref="IdentificationDataEventArgs"/> class.
	''' </summary>
	''' <param name="identificationData">An <see cref="IIdentificationData"/> containing the event data.</param>
	Friend Sub New(ByVal identificationData As IIdentificationData)
		' Friend, so only this assembly raises the event. IdParser.Parse never returns
		' Nothing, so the data is always set when IdParserControl raises it.
		Me._IdentificationData = identificationData
	End Sub

#End Region

#Region " Properties "

	''' <summary>
	''' Gets the <see cref="IIdentificationData"/> instance.
	''' </summary>
	Public ReadOnly Property IdentificationData() As IIdentificationData
		Get
			Return _IdentificationData
		End Get
	End Property

#End Region

End Class
