Imports RALVELIX.Data
Imports RALVELIX.DriversLicense
Imports Xunit

Public Class IdParserTests

    <Fact>
    Public Sub ParsesAMagneticStripeRead()
        ' Names and street come from track 1, the number and dates from track 2, and the zip and
        ' physical data from track 3.
        Dim id As IIdentificationData = IdParser.Parse(Scans.CaliforniaStripe)

        Assert.Equal({"JOHN", "Q", "DOE"}, {id.FirstName, id.MiddleName, id.LastName})
        Assert.Equal({"123 MAIN ST", "APT 4", "ANYTOWN", "95814"}, {id.Address, id.Address2, id.City, id.ZipCode})
        Assert.Equal(StateCode.CA, id.State.StateCode)
        Assert.Equal("1234567", id.LicenseNumber)
        ' Track 2 reads 636014, then licence 1234567; after "=" comes the expiry 2808 and the
        ' birth date 19800315, and the expiry takes the birth day, the 15th.
        Assert.Equal(New Date(1980, 3, 15), id.BirthDate)
        Assert.Equal(New Date(2028, 8, 15), id.ExpirationDate)
        Assert.Equal(Gender.Male, id.Gender)
        ' Track 3 gives the height as 510, feet then inches, so 5 x 12 + 10 = 70 inches; 180 is
        ' read as pounds.
        Assert.Equal(70.0, id.Height(MeasurementSystem.US))
        Assert.Equal(180.0, id.Weight(MeasurementSystem.US))
        Assert.Equal(HairColor.Brown, id.HairColor)
        Assert.Equal(EyeColor.Blue, id.EyeColor)
        Assert.Equal(Restrictions.CorrectiveLenses, id.Restrictions)
    End Sub

    <Fact>
    Public Sub ParsesAnAamvaPdf417Read()
        ' The PDF417 read is the @ header, the ANSI issuer line, then one element per line, each
        ' starting with a three-letter code.
        Dim id As IIdentificationData = IdParser.Parse(Scans.Pdf417)

        Assert.Equal({"JANE", "MARIE", "SAMPLE"}, {id.FirstName, id.MiddleName, id.LastName})
        ' DAK 958140000 comes back with its trailing spaces dropped.
        Assert.Equal({"456 OAK AVE", "SACRAMENTO", "958140000"}, {id.Address, id.City, id.ZipCode})
        Assert.Equal(StateCode.CA, id.State.StateCode)
        Assert.Equal("D1234567", id.LicenseNumber)
        ' PDF417 dates are MMDDYYYY, so 07231985 is 23 July 1985.
        Assert.Equal(New Date(1985, 7, 23), id.BirthDate)
        Assert.Equal(New Date(2029, 7, 23), id.ExpirationDate)
        ' DBC 2 is read as female.
        Assert.Equal(Gender.Female, id.Gender)
        ' DAU 165 cm stays in centimetres; DAX 060 is 60 kg, and in US units 60 x 2.2046 is about
        ' 132.3 lb, checked to one decimal.
        Assert.Equal(165.0, id.Height(MeasurementSystem.Metric), 6)
        Assert.Equal(60.0, id.Weight(MeasurementSystem.Metric), 6)
        Assert.Equal(132.3, id.Weight(MeasurementSystem.US), 1)
        Assert.Equal(EyeColor.Green, id.EyeColor)
        Assert.Equal(HairColor.Blond, id.HairColor)
        Assert.Equal(Restrictions.CorrectiveLenses Or Restrictions.AutomaticTransmission, id.Restrictions)
    End Sub

    <Fact>
    Public Sub APdf417ResidenceStateLeavesTheMailingState()
        ' A DAO line after DAJ gives a second state, and the parser must keep the one from DAJ.
        Assert.Equal(StateCode.CA, IdParser.Parse(Scans.Pdf417.Replace("DAJCA", "DAJCA" & vbLf & "DAONV")).State.StateCode)
    End Sub

    <Fact>
    Public Sub ParsesACode128Read()
        ' A Code 128 read holds only the track 2 digits, so only the number and the dates are
        ' checked.
        Dim id As IIdentificationData = IdParser.Parse(Scans.Code128)

        Assert.Equal("1234567", id.LicenseNumber)
        Assert.Equal(New Date(1980, 3, 15), id.BirthDate)
        Assert.Equal(New Date(2028, 8, 15), id.ExpirationDate)
    End Sub

    ''' <summary>
    ''' Arizona's track 2 is 636026 then 011234567, and the 01 becomes A, giving A1234567; Illinois'
    ''' 2802 is February 2028.
    ''' </summary>
    <Fact>
    Public Sub ArizonaAndIllinoisStripesFollowTheirStateRules()
        ' Arizona: the first two digits of the number stand for a letter (01 = A).
        Assert.Equal("A1234567", IdParser.Parse(Scans.MagneticStripe("AZ", "PHOENIX", "636026011234567=280819800315")).LicenseNumber)
        ' Illinois: a licence expires on the last day of its month (February 2028 has 29 days).
        Assert.Equal(New Date(2028, 2, 29), IdParser.Parse(Scans.MagneticStripe("IL", "CHICAGO", "6360351234567=280219800315")).ExpirationDate)
    End Sub

    <Fact>
    Public Sub StripeDatesWithMonthAndDayReversedOrAFebruaryCode88Parse()
        ' Birth block 19801503: month and day reversed, read as 15 March 1980; expires on the 15th.
        Dim reversed As IIdentificationData = IdParser.Parse(Scans.MagneticStripe("CA", "ANYTOWN", "6360141234567=280819801503"))
        ' Both dates come out the same as for the normal 19800315 block.
        Assert.Equal({New Date(1980, 3, 15), New Date(2028, 8, 15)}, {reversed.BirthDate, reversed.ExpirationDate})
        ' Expiry code 88 for a holder born in February: the last day of February of the next year.
        Assert.Equal(New Date(2029, 2, 28), IdParser.Parse(Scans.MagneticStripe("IL", "CHICAGO", "6360351234567=288819800215")).ExpirationDate)
    End Sub

    <Fact>
    Public Sub UnrecognisedReadsAreInvalidFormat()
        ' A track-1 start with nothing usable, an @ with no ANSI header, and plain text all fail
        ' the same way.
        For Each read As String In {"%CAANYTOWN^?", "@not a barcode", "hello"}
            Assert.Equal(ParseIdFailedErrorCode.InvalidFormat, Assert.Throws(Of ParseIdException)(Function() IdParser.Parse(read)).ErrorCode)
        Next
    End Sub

    <Fact>
    Public Sub AReadNamingPartitekIsAnInvalidId()
        ' Only a DCK element is added before DAYGRN; otherwise the read is the valid PDF417 one,
        ' so the failure comes from that element alone.
        Dim read As String = Scans.Pdf417.Replace("DAYGRN", "DCKPARTiTek TEST CARD" & vbLf & "DAYGRN")
        Dim ex As ParseIdException = Assert.Throws(Of ParseIdException)(Function() IdParser.Parse(read))
        Assert.Equal(ParseIdFailedErrorCode.InvalidId, ex.ErrorCode)
        Assert.Equal("The scanned card is not a valid driver's license or ID.", ex.Message)
    End Sub

    <Fact>
    Public Sub AnImpossibleDateIsWrappedByBothParsers()
        ' Birth block 19801315 can not be read either way round, since neither 13 nor 15 is a
        ' month, so building the date throws.
        Dim badBirthMonth As String = Scans.MagneticStripe("CA", "ANYTOWN", "6360141234567=280819801315")

        ' The new parser wraps the date error as UnknownError with the original as inner
        ' exception; the legacy parser wraps it in its own exception type.
        Dim parseId As ParseIdException = Assert.Throws(Of ParseIdException)(Function() IdParser.Parse(badBirthMonth))
        Assert.Equal(ParseIdFailedErrorCode.UnknownError, parseId.ErrorCode)
        Assert.IsType(Of ArgumentOutOfRangeException)(parseId.InnerException)

        Dim legacy As LicenseReadException = Assert.Throws(Of LicenseReadException)(Function() LicenseParser.Parse(badBirthMonth))
        Assert.IsType(Of ArgumentOutOfRangeException)(legacy.InnerException)
    End Sub

    <Fact>
    Public Sub LegacyLicenseParserReadsAStripe()
        ' The legacy interface names the street ResidenceAddress.
        Dim license As IDriversLicense = LicenseParser.Parse(Scans.CaliforniaStripe)

        Assert.Equal("DOE", license.LastName)
        Assert.Equal("123 MAIN ST", license.ResidenceAddress)
        Assert.Equal(New Date(1980, 3, 15), license.BirthDate)
    End Sub

End Class
