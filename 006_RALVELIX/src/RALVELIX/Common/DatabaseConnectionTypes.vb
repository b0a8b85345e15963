Imports System.ComponentModel

Namespace RALVELIX.Common
    ''' <summary>
    ''' The connections that a logon or connection dialog shows; values combine.
    ''' </summary>
    <Flags()> _
    Public Enum DatabaseConnectionTypes
        ''' <summary>
        ''' None is zero, so a value with no bits set shows no connections.
        ''' </summary>
        None = 0
        ''' <summary>
        ''' Each real member is its own power of two so they combine with Or: Primary Or
        ''' Headquarters is 5, and a test with And picks out single members.
        ''' </summary>
        Primary = 1
        Offline = 2
        Headquarters = 4
        Custom = 8
        ''' <summary>
        ''' These hidden aliases share the values of the short names, so PrimaryDatabaseConnection
        ''' and PrimaryRmsDatabaseConnection both equal Primary (1) and compare equal to it.
        ''' </summary>
        <EditorBrowsable(EditorBrowsableState.Never)> PrimaryDatabaseConnection = Primary
        <EditorBrowsable(EditorBrowsableState.Never)> PrimaryRmsDatabaseConnection = Primary
        <EditorBrowsable(EditorBrowsableState.Never)> OfflineDatabaseConnection = Offline
        <EditorBrowsable(EditorBrowsableState.Never)> HeadquartersDatabaseConnection = Headquarters
        <EditorBrowsable(EditorBrowsableState.Never)> CustomDatabaseConnections = Custom
        ''' <summary>
        ''' All is 1 Or 2 Or 4 Or 8, which is 15.
        ''' </summary>
        All = Primary Or Offline Or Headquarters Or Custom
    End Enum
End Namespace
