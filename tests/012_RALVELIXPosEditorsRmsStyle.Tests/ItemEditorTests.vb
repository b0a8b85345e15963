Imports RALVELIX.Common
Imports RALVELIX.Pos.Editors
Imports RALVELIX.Pos.Editors.RmsStyle

Public Class ItemEditorTests

    Friend Shared Function Ready(ByVal form As EntityLookupForm) As Boolean
        Return UiDriver.Find(Of Button)(form, "NewButton").Enabled
    End Function

    <Fact>
    Public Sub NewItemIsSavedEditedAndADuplicateLookupCodeIsRefused()
        Dim code As String = "T012" & DateTime.Now.ToString("HHmmssfff")
        Dim messages As New List(Of String)
        Dim selection As IItem
        Using editor As New ItemEditor(ConnectionManager.PrimaryConnection)
            Dim driver As New UiDriver()
            driver.When(Of EntityLookupForm)(AddressOf Ready, Sub(f) UiDriver.Click(f, "NewButton")) _
                .When(Of ItemPropertiesForm)(Sub(f)
                                                 UiDriver.SetText(f, "txtItemLookupCode", code)
                                                 UiDriver.SetText(f, "txtDescription", "Test item 012")
                                                 UiDriver.SetText(f, "rtxtGeneralPrice", "2.50")
                                                 UiDriver.SetText(f, "rtxtGeneralCost", "1.25")
                                                 UiDriver.Click(f, "btnOk")
                                             End Sub) _
                .When(Of EntityLookupForm)(Sub(f) UiDriver.Click(f, "PropertiesButton")) _
                .When(Of ItemPropertiesForm)(Sub(f)
                                                 Assert.Equal(code, UiDriver.Find(Of TextBox)(f, "txtItemLookupCode").Text)
                                                 UiDriver.SetText(f, "txtDescription", "Edited 012")
                                                 UiDriver.Click(f, "btnOk")
                                             End Sub) _
                .When(Of EntityLookupForm)(Sub(f) UiDriver.Click(f, "NewButton")) _
                .When(Of ItemPropertiesForm)(Sub(f)
                                                 UiDriver.SetText(f, "txtItemLookupCode", code)
                                                 UiDriver.SetText(f, "txtDescription", "Duplicate")
                                                 UiDriver.Click(f, "btnOk")
                                             End Sub) _
                .Answer("Ok", messages) _
                .When(Of ItemPropertiesForm)(Sub(f) UiDriver.Click(f, "btnCancel")) _
                .When(Of EntityLookupForm)(Sub(f) UiDriver.Click(f, "OkButton"))
            Dim result As IList(Of IItem) = Nothing
            driver.Run(Sub() result = editor.LookupEntities(LookupOptions.All))
            selection = result.Single()
            Assert.Equal(code, selection.ItemLookupCode)
        End Using
        Try
            Assert.Equal({"Item lookup code must be unique"}, messages.ToArray())
            Assert.Equal("Edited 012", StoreDatabase.Execute("SELECT [Description] FROM [Item] WHERE [ItemLookupCode] = @p0", code))
            Assert.Equal(2.5D, CDec(StoreDatabase.Execute("SELECT [Price] FROM [Item] WHERE [ItemLookupCode] = @p0", code)))
            Assert.Equal(1, CInt(StoreDatabase.Execute("SELECT COUNT(*) FROM [Item] WHERE [ItemLookupCode] = @p0", code)))
        Finally
            StoreDatabase.Execute("DELETE FROM [Item] WHERE [ItemLookupCode] = @p0", code)
        End Try
    End Sub

End Class
