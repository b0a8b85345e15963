' Picks a parser for a raw ID read by its first character and turns every failure into a
' ParseIdException. A leading "@" selects the PDF417 parser, a leading "%" or ";" the
' magnetic-stripe parser, and anything else falls back to Code128. The chosen parser gets the
' trimmed read. A null result, or any read containing "PARTiTek", is rejected.
Imports System.Text.RegularExpressions
Imports RALVELIX.Common

Public NotInheritable Class IdParser

#Region " Private Members "
#Region " Constants "

	Private Const Pdf417 As String = "PDF417"
	Private Const Barcode As String = "Barcode"

	''' <summary>
	''' Both groups are anchored at the start, so only the first character counts; "@..." fills the
	''' PDF417 group and ";..." fills Barcode.
	''' </summary>
	Private Const LicenseFormatPattern As String = "(?<" & Pdf417 & ">^@)|(?<" & Barcode & ">^[%;])"
	Private Const PARTiTekPattern As String = "^.*PARTiTek.*$"

#End Region

#Region " Pre-Compiled Regexes "

	Private Shared ReadOnly idFormatParser As New Regex(LicenseFormatPattern, RegexOptions.Compiled Or RegexOptions.Singleline)
	Private Shared ReadOnly partitekParser As New Regex(PARTiTekPattern, RegexOptions.Compiled Or RegexOptions.Singleline)

#End Region

	Private Shared ReadOnly syncronizationObject As New Object

#End Region

	Private Sub New()
		MyBase.New()
	End Sub

	''' <summary>
	''' Parses a raw read of an Identification Data.
	''' </summary>
	''' <param name="rawRead">This raw string read that is expected.</param>
	''' <returns>A <see cref="IIdentificationData"/> instance.</returns>
	<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1031:DoNotCatchGeneralExceptionTypes", Justification:="Used to wrap any exceptions in a custom exception.")> _
	Public Shared Function Parse(ByVal rawRead As String) As IIdentificationData
		If String.IsNullOrEmpty(rawRead) Then ExceptionHelper.ThrowCannotBeNullOrEmptyStringArgumentException("rawRead")

		' One shared lock makes concurrent calls run one at a time.
		SyncLock syncronizationObject
			Dim parser As IdParserBase = Nothing

			' The format is tested on the untrimmed read, so a leading space sends input to
			' Code128.
			Dim match As Match = idFormatParser.Match(rawRead)
			If match.Success Then
				Dim groupLicenseMatch As Group = match.Groups(Pdf417)
				If groupLicenseMatch IsNot Nothing AndAlso groupLicenseMatch.Success Then
					parser = New Pdf417BarcodeLicenseParser
				Else
					groupLicenseMatch = match.Groups(Barcode)
					If groupLicenseMatch IsNot Nothing AndAlso groupLicenseMatch.Success Then
						parser = New MagneticStripeLicenseParser
					End If
				End If
			End If

			If parser Is Nothing Then
				parser = New Code128BarcodeLicenseParser
			End If

			Try
				Dim idData As IIdentificationData = parser.ParseLicense(rawRead.Trim)
				If idData Is Nothing Then Throw New ParseIdException(ParseIdFailedErrorCode.InvalidFormat)

				' This check runs only after a parse succeeds, so such reads fail with InvalidId.
				If partitekParser.IsMatch(rawRead) Then Throw New ParseIdException(ParseIdFailedErrorCode.InvalidId)

				Return idData
			Catch ex As ParseIdException
				' Rethrowing keeps the error code; any other exception is wrapped as UnknownError.
				Throw
			Catch ex As Exception
				Throw New ParseIdException(ex)
			End Try
		End SyncLock
	End Function

End Class
