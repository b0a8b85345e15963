' Holds the option sets that process code uses for database connections, logon rights, lookup
' behaviour and reason code filtering. Each Flags enum gives its members their own power-of-two
' bit, so callers combine members with Or and test them with And. LogonRights is a plain list of
' single choices.
Namespace Processes
    <Flags()> _
    Public Enum DatabaseConnectionTypes
        None
        PrimaryRmsDatabaseConnection = (2 ^ 0)
        OfflineDatabaseConnection = (2 ^ 1)
        HeadquartersDatabaseConnection = (2 ^ 2)
        CustomDatabaseConnections = (2 ^ 3)

        ''' <summary>
        ''' All sets the four connection bits, giving 15.
        ''' </summary>
        All = PrimaryRmsDatabaseConnection Or OfflineDatabaseConnection Or HeadquartersDatabaseConnection Or CustomDatabaseConnections
    End Enum

    Public Enum LogonRights
        Any
        Manager
        Administrator
        ManagerOrAdministrator
    End Enum

    <Flags()> _
    Public Enum LookupProcessModes
        ''' <summary>
        ''' Default is zero, meaning no mode bits are set.
        ''' </summary>
        [Default]
        Editable = 2 ^ 0
        NotSelectable = 2 ^ 1
        EnableFind = 2 ^ 2
        EnableCopy = 2 ^ 3
        DisableNew = 2 ^ 4
        DisableDelete = 2 ^ 5
        AllowMultipleSelection = 2 ^ 6
    End Enum

    <Flags()> _
    Public Enum ReasonCodeStyles

        None = 0

        ReturnToMainInventory = 2 ^ 0
        ReturnToOfflineInventory = 2 ^ 1
        InventoryManualAdjustment = 2 ^ 2
        InventoryTransferFromMainToOffline = 2 ^ 3
        CustomerDiscount = 2 ^ 4
        NoSale = 2 ^ 5
        TaxChange = 2 ^ 6
        AccountAdjustment = 2 ^ 7
        Drop = 2 ^ 8
        Payout = 2 ^ 9

        All = ReturnToMainInventory Or ReturnToOfflineInventory Or _
        InventoryManualAdjustment Or InventoryTransferFromMainToOffline Or _
        CustomerDiscount Or NoSale Or TaxChange Or _
        AccountAdjustment Or Drop Or Payout

    End Enum
End Namespace
