Imports RALVELIX.Common
Imports RALVELIX.Pos.Editors
Imports RALVELIX.Pos.Editors.RmsStyle

Public Class CustomerEditorTests

    <Fact>
    Public Sub NewCustomerGetsTheNextAccountNumberAndADuplicateNumberIsRefused()
        Dim lastName As String = "T012" & DateTime.Now.ToString("HHmmssfff")
        Dim nextNumber As Integer = CInt(StoreDatabase.Execute("SELECT [NextAutoAccountNumber] FROM [Configuration] WHERE [ID] = 1"))
        Dim messages As New List(Of String)
        Dim generated As String = Nothing
        Try
            Using editor As New CustomerEditor(ConnectionManager.PrimaryConnection)
                Dim driver As New UiDriver()
                driver.When(Of EntityLookupForm)(AddressOf ItemEditorTests.Ready, Sub(f) UiDriver.Click(f, "NewButton")) _
                    .When(Of CustomerPropertiesForm)(Sub(f)
                                                         UiDriver.SetText(f, "txtLastName", lastName)
                                                         UiDriver.Click(f, "btnOk")
                                                     End Sub) _
                    .Answer("Yes", messages) _
                    .When(Of EntityLookupForm)(Sub(f) UiDriver.Click(f, "NewButton")) _
                    .When(Of CustomerPropertiesForm)(Sub(f)
                                                         generated = CStr(StoreDatabase.Execute("SELECT [AccountNumber] FROM [Customer] WHERE [LastName] = @p0", lastName))
                                                         UiDriver.SetText(f, "txtAccountNumber", generated)
                                                         UiDriver.SetText(f, "txtLastName", lastName)
                                                         UiDriver.Click(f, "btnOk")
                                                     End Sub) _
                    .Answer("Ok", messages) _
                    .When(Of CustomerPropertiesForm)(Sub(f) UiDriver.Click(f, "btnCancel")) _
                    .When(Of EntityLookupForm)(Sub(f) UiDriver.Click(f, "CloseButton"))
                driver.Run(Sub() editor.LookupEntities(LookupOptions.All))
            End Using
            Assert.Equal({"Generate account number?", "Account number must be unique."}, messages.ToArray())
            Assert.Equal((nextNumber + 1).ToString().PadLeft(7, "0"c), generated)
            Assert.Equal(1, CInt(StoreDatabase.Execute("SELECT COUNT(*) FROM [Customer] WHERE [LastName] = @p0", lastName)))
        Finally
            StoreDatabase.Execute("DELETE FROM [Customer] WHERE [LastName] = @p0", lastName)
        End Try
    End Sub

End Class
