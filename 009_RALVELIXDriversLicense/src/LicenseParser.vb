Imports System.Text.RegularExpressions
Imports System.Diagnostics.CodeAnalysis
Imports RALVELIX.Common

<System.ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
Public NotInheritable Class LicenseParser

#Region " Constants "

  Private Const Pdf417 As String = "PDF417"

  Private Const Barcode As String = "Barcode"

  ''' <summary>
  ''' Only the first character decides. '@' selects the PDF417 parser, and '%' or ';' selects the
  ''' magnetic stripe parser.
  ''' </summary>
  Private Const LicenseFormatPattern As String = "(?<PDF417>^@)|(?<Barcode>^[%;])"

#End Region

#Region " Constructor(s) "

  Private Sub New()
  End Sub

#End Region

#Region " Methods "

  <SuppressMessage("Microsoft.Design", "CA1031:DoNotCatchGeneralExceptionTypes", Justification:="Used to wrap any exceptions in a custom exception.")> _
  Public Shared Function Parse(ByVal rawRead As String) As IDriversLicense
    ' Null or empty input throws before the lock is taken.
    If String.IsNullOrEmpty(rawRead) Then
      ExceptionHelper.ThrowCannotBeNullOrEmptyStringArgumentException("rawRead")
    End If

    ' One shared lock serializes every parse, including the lazily built regexes in the parsers.
    SyncLock _SyncronizationObject

      Dim parser As IdParserBase = Nothing

      ' Performance Optimziation:
      ' Attempt to identify the type of magnetic read in order to create the correct parser type.
      ' If this cannot be identified, use the default parser (the fail-fast mechanism within each parser
      ' ought to be sufficient performance, but why take the chance of a 1 in a million need?
      Dim match As Match = _FormatParser.Match(rawRead)
      If match.Success Then
        ' This indicates PDF417 format (aka AAMVA)...
        Dim group As Group = match.Groups(Pdf417)
        If group IsNot Nothing AndAlso group.Success Then
          parser = New Pdf417BarcodeLicenseParser()
        Else
          ' Otherwise, indicates a magnetic stripe find...
          group = match.Groups(Barcode)
          If group IsNot Nothing AndAlso group.Success Then
            parser = New MagneticStripeLicenseParser()
          End If
        End If
      End If
      ' Any other first character falls through to the Code 128 parser.
      If parser Is Nothing Then
        ' By default, let's hope that this is a closed barcode read from a smartphone (e.g., ZXing)
        parser = New Code128BarcodeLicenseParser()
      End If

      ' Detection ran on the untrimmed text, so leading whitespace sends a read here to the Code
      ' 128 parser. Any failure is rethrown as LicenseReadException with the original as inner
      ' exception.
      Try
        Return parser.ParseLicense(rawRead.Trim())
      Catch ex As Exception
        Throw New LicenseReadException(My.Resources.UnknowParsingErrorMessage, ex)
      End Try

    End SyncLock
  End Function

#End Region

#Region " Fields "

  Private Shared ReadOnly _SyncronizationObject As New Object()

  Private Shared ReadOnly _FormatParser As New Regex(LicenseFormatPattern, RegexOptions.Compiled Or RegexOptions.Singleline)

#End Region

End Class
