''' <summary>
''' Tests how RegistrationInformation parses WizardDriver.RegistrationID into its generation date
''' and three serial numbers. ToString() gives back the undashed text it was parsed from, and
''' ToString("D") gives a dashed form that Parse refuses with ArgumentException. The second test
''' changes single characters of the ID text before parsing. Equals still reports a match when only
''' the processor serial differs, and no match once the Windows serial differs as well.
''' </summary>
Public Class RegistrationTests

    <Fact>
    Public Sub RegistrationIDIsFormattedAndParsed()
        Dim id As RegistrationInformation = RegistrationInformation.Parse(WizardDriver.RegistrationID)

        Assert.Equal(New Date(2026, 12, 15), id.GenerationDate)
        Assert.Equal("M1B2", id.MotherBoardSerialNumber)
        Assert.Equal("P3C4", id.ProcessorSerialNumber)
        Assert.Equal("W5N6", id.WindowsSerialNumber)
        Assert.Equal(WizardDriver.RegistrationID, id.ToString())
        Assert.Equal("QB7RN-84V2C-K73WM-3768X-45P61", id.ToString("D"))
        Assert.Throws(Of ArgumentException)(Function() RegistrationInformation.Parse(id.ToString("D")))
    End Sub

    <Fact>
    Public Sub IDsMatchWhenTwoOfTheThreeSerialsMatch()
        Dim id As RegistrationInformation = RegistrationInformation.Parse(WizardDriver.RegistrationID)
        ' Another processor serial (indexes 22, 15, 9, 20), then also another Windows serial
        ' (indexes 13, 21, 4, 17).
        Dim otherProcessor As Char() = WizardDriver.RegistrationID.ToCharArray()
        otherProcessor(22) = "Z"c
        Dim otherProcessorAndWindows As Char() = DirectCast(otherProcessor.Clone(), Char())
        otherProcessorAndWindows(13) = "Z"c

        Assert.True(RegistrationInformation.Equals(id, RegistrationInformation.Parse(New String(otherProcessor))))
        Assert.False(RegistrationInformation.Equals(id, RegistrationInformation.Parse(New String(otherProcessorAndWindows))))
    End Sub

End Class
