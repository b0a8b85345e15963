Namespace My
    ''' <summary>
    ''' Where the tests reach the SQL Server stand-in.
    ''' </summary>
    Friend Module Settings
        Public ReadOnly Property StoreConnectionString As String = "Data Source=127.0.0.1,14330;Initial Catalog=rmsstore;User ID=sa;Password=ralvelix"
    End Module
End Namespace
