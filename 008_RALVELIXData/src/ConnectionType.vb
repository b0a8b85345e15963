''' <summary>
''' Identifies the provider being used for database access.
''' </summary>
''' <seealso cref="SqlDataLayerBase.ConnectionType"/>
Public Enum ConnectionType

    ''' <summary>
    ''' The provider type is unknown, or has not been set.
    ''' </summary>
    Unknown

    ''' <summary>
    ''' <c>Sql</c> is being used.
    ''' </summary>
    SqlConnection

    ''' <summary>
    ''' <c>OleDb</c> is being used.
    ''' </summary>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1706:ShortAcronymsShouldBeUppercase", _
        MessageId:="Member", _
        Justification:="Design choice.")> _
    OleDbConnection

    ''' <summary>
    ''' <c>Odbc</c> is being used.
    ''' </summary>
    OdbcConnection

    ''' <summary>
    ''' Some other provider is being used.
    ''' </summary>
    Other

    ' Names the data layers use for SqlConnection, the kind whose @-named parameters stay as
    ' written.
    Sql = SqlConnection
    SqlServer = SqlConnection
    SqlServerSync = SqlConnection
    Microsoft = SqlConnection
    MSAccess = SqlConnection
    Access = SqlConnection
    OleDb = SqlConnection
    Odbc = SqlConnection

End Enum
