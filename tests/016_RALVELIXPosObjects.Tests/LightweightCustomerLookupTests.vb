Imports RALVELIX.Common
Imports RALVELIX.PosObjects
Imports RALVELIX.PosObjects.Forms
Imports RALVELIX.PosObjects.Processes
Imports RALVELIX.PosObjects.ReadOnly

Public Class LightweightCustomerLookupTests

    ''' <summary>
    ''' A customer found through the find form by last name is edited as a full customer and then
    ''' deleted with its stored shipping address.
    ''' </summary>
    <Fact>
    Public Sub CustomerIsFoundEditedAndDeleted()
        ' Rows left by an earlier run are removed first so the insert below does not duplicate the
        ' account. The shipping row is matched by its name because the old customer's ID is not
        ' known at this point.
        StoreDatabase.Execute("DELETE FROM [Customer] WHERE [AccountNumber] = 'T16LW'")
        StoreDatabase.Execute("DELETE FROM [ShipTo] WHERE [Name] = 'Stored016LW'")
        StoreDatabase.Execute("INSERT INTO [Customer] ([AccountNumber], [LastName], [Company]) VALUES ('T16LW', 'Tester016LW', 'Acme016')")
        ' The new customer's ID is kept as the returned Object and passed on unchanged as @p0,
        ' both for the ShipTo insert and for the count at the end.
        Dim customerId As Object = StoreDatabase.Execute("SELECT [ID] FROM [Customer] WHERE [AccountNumber] = 'T16LW'")
        ' A ShipTo row tied to the customer lets the final count show that deleting the customer
        ' also removed its stored shipping address.
        StoreDatabase.Execute("INSERT INTO [ShipTo] ([CustomerID], [Name]) VALUES (@p0, 'Stored016LW')", customerId)
        Dim found As ReadOnlyCustomer = Nothing
        Using process As New LightweightCustomerLookupProcessController(ConnectionManager.PrimaryConnection)
            Dim driver As New UiDriver()
            ' Steps are registered in order. The first is gated on the New button being enabled on
            ' the lookup form, and it then opens the find form.
            driver.When(Of EditableObjectLookupForm)(Function(f) UiDriver.Find(Of Button)(f, "btnNew").Enabled, Sub(f) UiDriver.Click(f, "FindButton")) _
                .When(Of FindForm)(Sub(f)
                                      Dim fields As CheckedListBox = UiDriver.Find(Of CheckedListBox)(f, "clbFields")
                                      ' Field item 1 is checked so that the search text below is
                                      ' matched against that field.
                                      fields.SetItemChecked(1, True)
                                      UiDriver.Find(Of ComboBox)(f, "cmbSearch").Text = "Tester016LW"
                                      UiDriver.Click(f, "btnFindNow")
                                      UiDriver.Click(f, "btnOk")
                                  End Sub) _
                .When(Of EditableObjectLookupForm)(Function(f) f.CurrentSelection IsNot Nothing AndAlso UiDriver.Find(Of Button)(f, "btnProperties").Enabled,
                                                   Sub(f)
                                                       ' The selection is captured before Properties is
                                                       ' opened, so the account can still be checked after
                                                       ' the customer has been deleted.
                                                       found = DirectCast(f.CurrentSelection, ReadOnlyCustomer)
                                                       UiDriver.Click(f, "btnProperties")
                                                   End Sub) _
                .When(Of CustomerPropertiesForm)(Sub(f)
                                                    UiDriver.SetText(f, "txtFirstName", "Edited")
                                                    UiDriver.Click(f, "btnOk")
                                                End Sub) _
                .When(Of EditableObjectLookupForm)(Function(f) f.CurrentSelection IsNot Nothing, Sub(f)
                                                                                                    ' After OK on the properties form, the lookup's
                                                                                                    ' current selection already carries the new first
                                                                                                    ' name, which shows the edit reached the list before
                                                                                                    ' Delete is pressed.
                                                                                                    Assert.Equal("Edited", DirectCast(f.CurrentSelection, ReadOnlyCustomer).FirstName)
                                                                                                    UiDriver.Click(f, "btnDelete")
                                                                                                End Sub) _
                .When(Of EditableObjectLookupForm)(Sub(f) UiDriver.Click(f, "ButtonCancel"))
            ' Editable and EnableFind are combined bit flags. Without EnableFind the first step's
            ' FindButton would have nothing to open.
            driver.Run(Sub() process.LookupObjects(LookupProcessModes.Editable Or LookupProcessModes.EnableFind))
        End Using
        Assert.Equal("T16LW", found.AccountNumber)
        Assert.Equal(0, CInt(StoreDatabase.Execute("SELECT COUNT(*) FROM [Customer] WHERE [AccountNumber] = 'T16LW'")))
        ' The count uses the ID captured at the start, since the customer row it came from no
        ' longer exists.
        Assert.Equal(0, CInt(StoreDatabase.Execute("SELECT COUNT(*) FROM [ShipTo] WHERE [CustomerID] = @p0", customerId)))
    End Sub

End Class
