Imports System.Data.SqlClient
Imports System.Runtime.Serialization

Namespace RALVELIX.Common
    Partial Public Class DatabaseConnection

        ''' <summary>
        '''     Builds the SQL Server connection string from the connection's settings; a port other
        '''     than <see cref="DefaultPort" /> is added to the server as "server,port".
        ''' </summary>
        Public Function GenerateConnectionString() As String
            Dim builder As New SqlConnectionStringBuilder()
            Dim dataSource As String = Me.m_DatabaseServer
            If String.Equals(dataSource, Local, StringComparison.OrdinalIgnoreCase) Then
                dataSource = ValidLocal
            End If
            If Me.m_DatabasePort <> DefaultPort AndAlso Me.m_DatabasePort > MinPort Then
                dataSource &= "," & Me.m_DatabasePort.ToString(Globalization.CultureInfo.InvariantCulture)
            End If
            builder.DataSource = dataSource
            builder.InitialCatalog = Me.m_DatabaseName
            If Me.m_DatabaseUseSSPI Then
                builder.IntegratedSecurity = True
            Else
                builder.UserID = Me.m_DatabaseUsername
                builder.Password = Me.m_DatabasePassword
            End If
            builder.ConnectTimeout = Me.m_DatabaseTimeout
            Return builder.ConnectionString
        End Function

        ''' <summary>
        '''     Restores the plain values that <see cref="OnSerializing" /> encrypted, so the
        '''     connection stays usable after it has been saved.
        ''' </summary>
        <OnSerialized()> _
        Private Sub OnSerialized(ByVal context As StreamingContext)
            Me.OnDeserialized(context)
        End Sub

    End Class
End Namespace
