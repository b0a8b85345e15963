Imports RALVELIX.Common
Imports RALVELIX.PosObjects
Imports RALVELIX.PosObjects.DataAccess

Public Class StoreDataTests

    ''' <summary>A button is added once; creating it again with the same command adds nothing.</summary>
    <Fact>
    Public Sub CustomButtonIsCreatedOnce()
        StoreDatabase.Execute("DELETE FROM [CustomButtons] WHERE [Command] = 'T016.Command'")
        Using buttons As New CustomButtonDataLayer(ConnectionManager.PrimaryConnection)
            ' The second call repeats the command with a different style and caption. The asserts
            ' expect the first caption and a single row.
            buttons.CreateButton(CustomButtonStyle.ComObjectSessionObject, "T016.Command", "Tester016")
            buttons.CreateButton(CustomButtonStyle.ExternalProgram, "T016.Command", "Again")
        End Using
        Assert.Equal("Tester016", StoreDatabase.Execute("SELECT [Caption] FROM [CustomButtons] WHERE [Command] = 'T016.Command'"))
        Assert.Equal(1, CInt(StoreDatabase.Execute("SELECT COUNT(*) FROM [CustomButtons] WHERE [Command] = 'T016.Command'")))
        ' The new button's number must equal the highest number in the table.
        Assert.Equal(CInt(StoreDatabase.Execute("SELECT MAX([Number]) FROM [CustomButtons]")), CInt(StoreDatabase.Execute("SELECT [Number] FROM [CustomButtons] WHERE [Command] = 'T016.Command'")))
    End Sub

    ''' <summary>The store configuration is read, changed and written back, and the store details follow it.</summary>
    <Fact>
    Public Sub ConfigurationIsReadAndUpdated()
        Using configuration As New ConfigurationDataLayer(ConnectionManager.PrimaryConnection)
            Dim options As RmsConfigurationOptions = configuration.RetrieveLocalStoreConfiguration()
            Dim oldName As String = options.StoreName
            Dim oldCity As String = options.StoreCity
            options.StoreName = "Tester016 Store"
            options.StoreCity = "Springfield"
            ' The changed name and city are written back before the store details are read, which
            ' then show them.
            configuration.UpdateLocalStoreConfiguration(options)
            ' Finally restores the old name and city even when an assert fails.
            Try
                Dim store As Store = configuration.RetrieveLocalStoreInformation()
                Assert.Equal("Tester016 Store", store.CompanyName)
                Assert.Contains("Springfield", store.GetShippingAddress())
                Assert.Equal(options.StoreId, configuration.RetrieveCurrentStoreId())
            Finally
                options.StoreName = oldName
                options.StoreCity = oldCity
                configuration.UpdateLocalStoreConfiguration(options)
            End Try
            ' Each option keeps to its own bit.
            options.SetOption(ConfigurationOption.MaskCreditCardNumbers, True)
            ' These options are set only on the in-memory object after the last write-back, so the
            ' stored configuration is not changed.
            options.SetOption(ConfigurationOption.IncludeDuplicate, True)
            Assert.False(options.IsOptionSet(ConfigurationOption.DontRoundFoodStamps))
            ' The two unset options read as false after the other two are set.
            Assert.False(options.IsOptionSet(ConfigurationOption.AllowNewCustomer))
        End Using
    End Sub

End Class
