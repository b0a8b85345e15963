' CashierPrivilegeType contains the
' IDs to lookup the Database descriptions and check boxes
' to present to the user via DataRows
' Don't add anything to this list unless you add it to the database
' as well
Public Enum CashierPrivilege
    ' list is numbered to reflect their value in the database
    ' if something is added to the list later modify the number appropriately
    AccessCost = 0
    AccessJournal = 1
    AllowExitPos = 2
    <System.Diagnostics.CodeAnalysis.SuppressMessage( _
        "Microsoft.Naming", _
        "CA1702:CompoundWordsShouldBeCasedCorrectly", _
        MessageId:="ViewGraphs", _
        Justification:="This is meant to be two seperate words.")> _
    AllowViewGraphs = 3
    AllowXReports = 4
    AllowTimeClockEdit = 5
    AllowTimeClockViewOthers = 6
    AllowOpeningAmountsEntry = 7
    AllowClosingAmountsEntry = 8
    ManagerRights = 9
    AccessPricing = 10
    AccessTaxing = 11
    AllowNoSales = 12
    AllowPayouts = 13
    AllowHolds = 14
    BlindCloseout = 15
    AdministratorRights = 16
    AllowZReports = 17
    AllowTransactionEntryDeletion = 18
    AllowViewAllCustomers = 19
    AllowEmptyTransactions = 20
    AllowEmployeeDiscounts = 21
    AllowAborts = 22

    ''' <summary>
    ''' Last is 23, one past the final privilege, AllowAborts at 22. A new privilege takes 23
    ''' and Last moves up, and the header asks for a matching database entry as well.
    ''' </summary>
    Last = 23
End Enum
