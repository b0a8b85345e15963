''' <summary>
''' Reason a parse failed; wrapped unexpected exceptions carry UnknownError.
''' </summary>
Public Enum ParseIdFailedErrorCode
	UnknownError = 0
	InvalidFormat
	InvalidId
End Enum
