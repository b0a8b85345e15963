Imports RALVELIX.Common
Imports RALVELIX.PosObjects
Imports RALVELIX.PosObjects.Forms
Imports RALVELIX.PosObjects.Processes

Public Class CustomerLookupTests

    Private Const Modes As LookupProcessModes = LookupProcessModes.Editable Or LookupProcessModes.EnableFind Or LookupProcessModes.EnableCopy

    Private Shared Function Ready(ByVal form As EditableObjectLookupForm) As Boolean
        Return UiDriver.Find(Of Button)(form, "btnNew").Enabled
    End Function

    <Fact>
    Public Sub NewCustomerGetsAnAccountNumberAndIsEdited()
        StoreDatabase.Execute("DELETE FROM [Customer] WHERE [LastName] = 'Tester016'")
        Dim selected As Customer = Nothing
        Using process As New CustomerLookupProcessController(ConnectionManager.PrimaryConnection)
            Dim driver As New UiDriver()
            driver.When(Of EditableObjectLookupForm)(AddressOf Ready, Sub(f) UiDriver.Click(f, "btnNew")) _
                .When(Of CustomerPropertiesForm)(Sub(f)
                                                    UiDriver.SetText(f, "txtAccountNumber", "T016A")
                                                    UiDriver.SetText(f, "txtLastName", "Tester016")
                                                    UiDriver.Click(f, "btnOk")
                                                End Sub) _
                .When(Of EditableObjectLookupForm)(Function(f) f.CurrentSelection IsNot Nothing, Sub(f) UiDriver.Click(f, "btnProperties")) _
                .When(Of CustomerPropertiesForm)(Sub(f)
                                                    UiDriver.SetText(f, "txtFirstName", "Edited")
                                                    UiDriver.Click(f, "btnOk")
                                                End Sub) _
                .When(Of EditableObjectLookupForm)(Sub(f) f.AcceptButton.PerformClick())
            driver.Run(Sub() process.LookupObjects(Modes))
            selected = process.SelectedObject
        End Using
        Assert.Equal("Edited", selected.FirstName)
        Assert.Equal("Edited", StoreDatabase.Execute("SELECT [FirstName] FROM [Customer] WHERE [AccountNumber] = @p0", selected.AccountNumber))
        Assert.Matches("^\d{7}$", selected.AccountNumber)
    End Sub

End Class
