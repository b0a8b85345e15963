Imports System.Security.Principal

''' <summary>
''' The rules the RMS entities carry themselves: option bits, cashier rights, ship-to snapshots.
''' </summary>
Public Class EntityRuleTests

    <Fact>
    Public Sub OptionsAreReadAndWrittenInTheirOwnColumnBits()
        Dim configuration As New RmsConfiguration()
        configuration.SetOption(ConfigurationOption.AllowNewCustomer, True)
        configuration.SetOption(ConfigurationOption.MaskCreditCardNumbers, True)
        Assert.True(configuration.IsOptionSet(ConfigurationOption.AllowNewCustomer))
        Assert.True(configuration.IsOptionSet(ConfigurationOption.MaskCreditCardNumbers))
        Assert.False(configuration.IsOptionSet(ConfigurationOption.CalculateKitCost))
        Assert.False(configuration.IsOptionSet(ConfigurationOption.DontRoundFoodStamps))
        ' Options1 equals exactly the AllowNewCustomer flag even though MaskCreditCardNumbers is
        ' also set, so that option is stored in a different column.
        Assert.Equal(ConfigurationOptions1.AllowNewCustomer, configuration.Options1)

        ' Clearing one option must leave the other set option intact.
        configuration.SetOption(ConfigurationOption.AllowNewCustomer, False)
        Assert.False(configuration.IsOptionSet(ConfigurationOption.AllowNewCustomer))
        Assert.True(configuration.IsOptionSet(ConfigurationOption.MaskCreditCardNumbers))
        ' Setting IncludeDuplicate must not touch the AllowNewCustomer bit.
        configuration.SetOption(ConfigurationOption.IncludeDuplicate, True)
        Assert.False(configuration.IsOptionSet(ConfigurationOption.AllowNewCustomer))
    End Sub

    <Fact>
    Public Sub CashierRightsFollowThePrivilegeBits()
        Dim cashier As New Cashier()
        ' HasRights succeeds only if every requested bit is present. ExitPos together with
        ' ManagerRights fails because ManagerRights is missing.
        cashier.Privileges = CashierRights.ExitPos Or CashierRights.PerformNoSales
        Assert.True(cashier.HasRights(CashierRights.ExitPos))
        Assert.True(cashier.HasRights(CashierRights.ExitPos Or CashierRights.PerformNoSales))
        Assert.False(cashier.HasRights(CashierRights.ExitPos Or CashierRights.ManagerRights))
        Assert.False(cashier.HasRights(CashierRights.PutTransactionsOnHold))

        ' Cashier is also an IPrincipal whose roles are right names. A name that is not a right is
        ' simply not a role.
        Dim principal As IPrincipal = cashier
        Assert.True(principal.IsInRole("PerformNoSales"))
        Assert.False(principal.IsInRole("AdministratorRights"))
        Assert.False(principal.IsInRole("NoSuchRight"))

        ' Assigning Privileges replaces the old bits rather than adding to them.
        cashier.Privileges = CashierRights.PutTransactionsOnHold
        Assert.True(cashier.HasRights(CashierRights.PutTransactionsOnHold))
        Assert.False(cashier.HasRights(CashierRights.ExitPos))
    End Sub

    <Fact>
    Public Sub ShipToRevertsToItsSnapshotUntilTheSnapshotIsDeleted()
        Dim shipTo As New ShipTo()
        shipTo.City = "Springfield"
        shipTo.Name = "Home"
        Dim revertable As IRevertableEntity = shipTo
        ' The snapshot holds City and Name as they are now, and reverting restores both.
        revertable.TakeSnapshot()
        shipTo.City = "Shelbyville"
        shipTo.Name = "Office"
        revertable.RevertToSnapshot()
        Assert.Equal("Springfield", shipTo.City)
        Assert.Equal("Home", shipTo.Name)

        shipTo.City = "Capital City"
        ' After DeleteSnapshot, reverting leaves the current values unchanged.
        revertable.DeleteSnapshot()
        revertable.RevertToSnapshot()
        Assert.Equal("Capital City", shipTo.City)
    End Sub
End Class
