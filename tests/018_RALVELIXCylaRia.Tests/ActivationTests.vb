Imports RALVELIX.Common

Public Class ActivationTests

    <Fact>
    Public Sub VerifyActivationIsRefusedWhenTheRegistrationIDCannotBeMade()
        ' WMI throws here, so this machine's registration ID cannot be made and the check refuses
        ' before it looks for an activation or opens the wizard.
        Dim refusal As ActivationException = Assert.Throws(Of ActivationException)(Sub() ActivationHelper.VerifyActivation(True))
        Assert.True(refusal.PromptUser)
        Assert.IsType(Of NotImplementedException)(refusal.InnerException)
    End Sub

End Class
