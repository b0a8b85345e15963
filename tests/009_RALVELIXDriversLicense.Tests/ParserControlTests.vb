Imports System.Reflection
Imports System.Windows.Forms
Imports RALVELIX.DriversLicense
Imports Xunit

''' <summary>
''' A keyboard-wedge reader types the scan into the focused box; the tests send the same key
''' events to a box on a shown form and pump its messages.
''' </summary>
Public Class ParserControlTests

    ''' <summary>
    ''' OnKeyPress is protected, so it is fetched by reflection to raise KeyPress as a reader typing
    ''' into the box would.
    ''' </summary>
    Private Shared ReadOnly OnKeyPressMethod As MethodInfo = GetType(Control).GetMethod("OnKeyPress", BindingFlags.Instance Or BindingFlags.NonPublic)

    Private Shared Sub Type(ByVal target As Control, ByVal text As String)
        For Each character As Char In text
            ' Invoking OnKeyPress runs the KeyPress handlers but puts nothing into Text.
            OnKeyPressMethod.Invoke(target, {New KeyPressEventArgs(character)})
        Next
    End Sub

    Private Shared Sub PumpUntil(ByVal done As Func(Of Boolean))
        Dim watch As Stopwatch = Stopwatch.StartNew()
        ' Pumps messages for up to 5 seconds so work the control leaves to the message loop can
        ' run; if it times out, the asserts that follow fail.
        While Not done() AndAlso watch.ElapsedMilliseconds < 5000
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

    <Fact>
    Public Sub IdParserControlBuffersAScanFromAMonitoredBoxAndRaisesIdParsed()
        Using form As New Form(), box As New TextBox(), parser As New IdParserControl()
            form.Controls.Add(box)
            form.Show()
            ' Monitoring is turned on and the handler attached before typing, so no event is
            ' missed.
            parser.SetMonitorInput(box, True)
            Dim parsed As IIdentificationData = Nothing
            AddHandler parser.IdParsed, Sub(sender, e) parsed = e.IdentificationData

            Type(box, Scans.CaliforniaStripe)
            PumpUntil(Function() parsed IsNot Nothing)

            Assert.NotNull(parsed)
            Assert.Equal("DOE", parsed.LastName)
            ' A scan that parses leaves the box empty.
            Assert.Equal(String.Empty, box.Text)
        End Using
    End Sub

    <Fact>
    Public Sub IdParserControlRaisesParsingErrorAndPutsAnUnhandledReadBack()
        Using form As New Form(), box As New TextBox(), parser As New IdParserControl()
            form.Controls.Add(box)
            form.Show()
            parser.SetMonitorInput(box, True)
            Dim failed As ParseIdFailedEventArgs = Nothing
            AddHandler parser.ParsingError, Sub(sender, e) failed = e

            Type(box, "%NOT A CARD?")
            PumpUntil(Function() failed IsNot Nothing)

            Assert.Equal(ParseIdFailedErrorCode.InvalidFormat, failed.Exception.ErrorCode)
            ' A read the parser can not handle is put back into the box as typed.
            Assert.Equal("%NOT A CARD?", box.Text)
        End Using
    End Sub

    <Fact>
    Public Sub LicenseParserControlParsesBetweenStxAndEtxAndReportsErrors()
        Using form As New Form(), box As New LicenseParserControl()
            form.Controls.Add(box)
            form.Show()
            Dim parsed As IDriversLicense = Nothing
            Dim errors As Integer = 0
            AddHandler box.LicenseParsed, Sub(sender, e) parsed = e.DriversLicense
            AddHandler box.LicenseParseError, Sub(sender, e) errors += 1

            ' STX starts a read and ETX ends it; the text between is set directly, and the parse
            ' is done by the time ETX is typed, with no pumping.
            Type(box, RALVELIX.Common.Convert.StxAsChar)
            box.Text = Scans.CaliforniaStripe
            Type(box, RALVELIX.Common.Convert.EtxAsChar)
            Assert.Equal("DOE", parsed.LastName)
            Assert.Same(parsed, box.License)

            ' Typing Tab with this text in the box is expected to raise one error, set HasErrors
            ' and clear License.
            box.Text = "%NOT A CARD?"
            Type(box, ControlChars.Tab)
            Assert.Equal(1, errors)
            Assert.True(box.HasErrors)
            Assert.Null(box.License)
        End Using
    End Sub

End Class
