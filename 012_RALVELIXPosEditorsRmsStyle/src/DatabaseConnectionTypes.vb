Imports System.ComponentModel

''' <summary>
''' Bit flags, so values combine with Or; the type is hidden from editor member lists.
''' </summary>
<Flags(), EditorBrowsable(EditorBrowsableState.Never)> _
Public Enum DatabaseConnectionTypes
    None = 0
    PrimaryDatabaseConnection = 1
    ''' <summary>
    ''' An obsolete alias sharing the value 1 with PrimaryDatabaseConnection.
    ''' </summary>
    <Obsolete("Use PrimaryDatabaseConnection instead."), EditorBrowsable(EditorBrowsableState.Never)> PrimaryRmsDatabaseConnection = 1
    OfflineDatabaseConnection = 2
    HeadquartersDatabaseConnection = 4
    CustomDatabaseConnections = 8
    ''' <summary>
    ''' All is 1 Or 2 Or 4 Or 8, which is 15.
    ''' </summary>
    All = PrimaryDatabaseConnection Or OfflineDatabaseConnection Or _
            HeadquartersDatabaseConnection Or CustomDatabaseConnections
End Enum
