Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Runtime.Serialization

Namespace RALVELIX.Common
    <TypeDescriptionProvider(GetType(DatabaseConnection.DescriptionProvider))> _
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

        ''' <summary>
        '''     Describes a connection with its <see cref="IInternalDatabaseConnection" /> properties
        '''     first, so that the Connection Manager's bindings find them also where a binding reads
        '''     the properties of the connection object itself (as Mono's Windows Forms does).
        ''' </summary>
        Friend NotInheritable Class DescriptionProvider
            Inherits TypeDescriptionProvider

            Public Sub New()
                MyBase.New(TypeDescriptor.GetProvider(GetType(Object)))
            End Sub

            Public Overrides Function GetTypeDescriptor(ByVal objectType As Type, ByVal instance As Object) As ICustomTypeDescriptor
                Return New InternalPropertiesDescriptor(MyBase.GetTypeDescriptor(objectType, instance))
            End Function

        End Class

        Private NotInheritable Class InternalPropertiesDescriptor
            Inherits CustomTypeDescriptor

            Public Sub New(ByVal parent As ICustomTypeDescriptor)
                MyBase.New(parent)
            End Sub

            Public Overrides Function GetProperties() As PropertyDescriptorCollection
                Return Merge(MyBase.GetProperties())
            End Function

            Public Overrides Function GetProperties(ByVal attributes() As Attribute) As PropertyDescriptorCollection
                Return Merge(MyBase.GetProperties(attributes))
            End Function

            Private Shared Function Merge(ByVal own As PropertyDescriptorCollection) As PropertyDescriptorCollection
                Dim result As New PropertyDescriptorCollection(Nothing)
                For Each descriptor As PropertyDescriptor In TypeDescriptor.GetProperties(GetType(IInternalDatabaseConnection))
                    result.Add(descriptor)
                Next
                For Each descriptor As PropertyDescriptor In own
                    If result.Find(descriptor.Name, False) Is Nothing Then result.Add(descriptor)
                Next
                Return result
            End Function

        End Class

    End Class
End Namespace
