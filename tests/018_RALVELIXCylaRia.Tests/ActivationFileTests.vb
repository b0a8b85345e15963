Imports RALVELIX.Common

Public Class ActivationFileTests

    ''' <summary>
    ''' Writes an activation file that has a license key but no activation code, and returns the
    ''' path where it should be: the application's common files folder joined with
    ''' ActivationInformation.ActivationFileName.
    ''' </summary>
    Private Shared Function SavePendingActivation() As String
        Dim info As New ActivationInformation(WizardDriver.TestApplication, RegistrationInformation.Parse(WizardDriver.RegistrationID))
        info.LicenseKey = "RXTST12345ABCDE67890FGHIJ"
        info.Save()
        Return IO.Path.Combine(WizardDriver.TestApplication.CommonFilesLocation, ActivationInformation.ActivationFileName)
    End Function

    <Fact>
    Public Sub ActivationReportIsTheFragmentOfTheFile()
        Dim file As String = SavePendingActivation()

        ' The report is the file's XML as saved, with an empty ActivationCode element. A path with
        ' no file behind it gives an empty string instead of an exception.
        Assert.Equal("<ActivationInformation><ActivationCode /><ApplicationCode>RXTST</ApplicationCode>" &
                     "<LicenseKey>RXTST12345ABCDE67890FGHIJ</LicenseKey><LicensingMode>PerMachine</LicensingMode>" &
                     "<RegistrationID>" & WizardDriver.RegistrationID & "</RegistrationID></ActivationInformation>",
                     ActivationHelper.GenerateActivationReport(file))
        Assert.Equal(String.Empty, ActivationHelper.GenerateActivationReport(file & ".missing"))
    End Sub

    <Fact>
    Public Sub SavedActivationWithoutCodeIsStillMissingInformation()
        ' The returned path isn't needed here, because GetCurrentActivationInformation reads the
        ' saved file back by application.
        SavePendingActivation()

        ' The saved file is read, so no registration ID is made for this machine.
        Dim info As ActivationInformation = ActivationInformation.GetCurrentActivationInformation(WizardDriver.TestApplication)
        Assert.Same(WizardDriver.TestApplication, info.ApplicationInfo)
        ' The key comes back in its dashed form. With no activation code the information counts as
        ' incomplete, so IsValid throws instead of returning False.
        Assert.Equal("RXTST-12345-ABCDE-67890-FGHIJ", info("D"))
        Assert.True(info.MissingInformation)
        Assert.Throws(Of InvalidOperationException)(Function() info.IsValid())
    End Sub

End Class
