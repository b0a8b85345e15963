Imports RALVELIX.DriversLicense

Partial Public Class Jobs

    ''' <summary>
    ''' A form whose text box IdParserControl monitors: a scan typed into it by a keyboard-wedge
    ''' reader (magnetic stripe, PDF417 or Code 128) is parsed and its fields are shown.
    ''' </summary>
    Public Shared Sub Job_IdParser()
        ' Each job builds its own window and blocks in Application.Run, so the job returns only
        ' after the form is closed.
        Dim form As New Form With {.Text = "Scan an ID", .Width = 520, .Height = 420}
        Dim box As New TextBox With {.Dock = DockStyle.Top}
        Dim fields As New TextBox With {.Dock = DockStyle.Fill, .Multiline = True, .ReadOnly = True}
        Dim parser As New IdParserControl()
        ' The parser does not own the text box. It only watches the TextBox that the form shows,
        ' so the scanner's keystrokes land in an ordinary control.
        parser.SetMonitorInput(box, True)
        ' Each successful scan replaces the whole text of the read-only box, so only the latest ID
        ' is shown.
        AddHandler parser.IdParsed, Sub(sender, e) fields.Text = DescribeId(e.IdentificationData)
        ' A failed scan also overwrites the box, showing the parser's error code in parentheses
        ' followed by its message.
        AddHandler parser.ParsingError, Sub(sender, e) fields.Text = "Parsing error (" & e.Exception.ErrorCode.ToString() & "): " & e.Exception.Message
        ' Docking lays out the last-added control first. Adding the Fill box before the Top box
        ' lets the scan box take its strip at the top, and the Fill box takes what remains.
        form.Controls.Add(fields)
        form.Controls.Add(box)
        Application.Run(form)
    End Sub

    ''' <summary>
    ''' A form with the older LicenseParserControl: a scan ending in Return (or Tab, or framed by
    ''' STX/ETX) is parsed and the licence's fields are shown.
    ''' </summary>
    Public Shared Sub Job_LicenseParser()
        Dim form As New Form With {.Text = "Scan a driver's license", .Width = 520, .Height = 420}
        ' Unlike the IdParserControl job, the parser control is itself the docked input box, so no
        ' separate TextBox is monitored.
        Dim box As New LicenseParserControl With {.Dock = DockStyle.Top}
        Dim fields As New TextBox With {.Dock = DockStyle.Fill, .Multiline = True, .ReadOnly = True}
        AddHandler box.LicenseParsed, Sub(sender, e)
                                          Dim license As IDriversLicense = e.DriversLicense
                                          ' The five lines are joined with CRLF for the multiline
                                          ' box. An empty middle name leaves a double space
                                          ' between first and last name.
                                          fields.Text = String.Join(vbCrLf,
                                              "Name: " & license.FirstName & " " & license.MiddleName & " " & license.LastName,
                                              "License: " & license.LicenseNumber,
                                              "Address: " & license.ResidenceAddress & " " & license.ResidenceAddress2 & ", " & license.ResidenceCity & " " & license.State.ToString() & " " & license.ResidenceZipCode,
                                              "Born: " & license.BirthDate.ToShortDateString() & "  Expires: " & license.ExpirationDate.ToShortDateString(),
                                              "Weight: " & license.Weight(MeasurementSystem.US) & " lb")
                                      End Sub
        ' The error event's arguments are ignored here, so every failure shows the same fixed
        ' message.
        AddHandler box.LicenseParseError, Sub(sender, e) fields.Text = "The scan could not be read."
        form.Controls.Add(fields)
        form.Controls.Add(box)
        Application.Run(form)
    End Sub

    ''' <summary>
    ''' Builds seven CRLF-joined lines from the parsed ID. Enum fields such as State, Gender and
    ''' colours appear by their ToString text. Height and weight are requested in
    ''' MeasurementSystem.US, and the "in" and "lb" labels are added here, not by the library.
    ''' </summary>
    Private Shared Function DescribeId(ByVal id As IIdentificationData) As String
        Return String.Join(vbCrLf,
            "Name: " & id.FirstName & " " & id.MiddleName & " " & id.LastName,
            "License: " & id.LicenseNumber & " (" & id.State.ToString() & ")",
            "Address: " & id.Address & " " & id.Address2 & ", " & id.City & " " & id.ZipCode,
            "Born: " & id.BirthDate.ToShortDateString() & "  Expires: " & id.ExpirationDate.ToShortDateString(),
            "Gender: " & id.Gender.ToString() & "  Height: " & id.Height(MeasurementSystem.US) & " in  Weight: " & id.Weight(MeasurementSystem.US) & " lb",
            "Eyes: " & id.EyeColor.ToString() & "  Hair: " & id.HairColor.ToString(),
            "Restrictions: " & id.Restrictions.ToString())
    End Function

End Class
