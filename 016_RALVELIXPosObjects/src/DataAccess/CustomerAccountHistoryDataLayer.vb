Imports RALVELIX.Common
Imports RALVELIX.Data
Imports System.Data

Namespace DataAccess
    ''' <summary>
    ''' Read-only access to customer account history. Insert, update and delete all throw
    ''' NotSupportedException.
    ''' </summary>
    Public Class CustomerAccountHistoryDataLayer
        Inherits EditableBusinessObjectDataLayerBase(Of CustomerAccountHistory)

        ''' <summary>
        ''' Chains to the two-argument overload with disposeOfConnection set to True.
        ''' </summary>
        Public Sub New(ByVal connection As DatabaseConnection)
            Me.New(connection, True)
        End Sub

        ''' <summary>
        ''' Passes the IDbConnection created from the DatabaseConnection on to the IDbConnection
        ''' overload, with the given disposal flag unchanged.
        ''' </summary>
        Public Sub New(ByVal connection As DatabaseConnection, ByVal disposeOfConnection As Boolean)
            Me.New(connection.CreateDbConnection(), disposeOfConnection)
        End Sub

        ''' <summary>
        ''' Chains to the two-argument overload with disposeOfConnection set to True.
        ''' </summary>
        Public Sub New(ByVal connection As IDbConnection)
            Me.New(connection, True)
        End Sub

        ''' <summary>
        ''' Each constructor ends here, so the base class receives only an IDbConnection and the
        ''' disposal flag.
        ''' </summary>
        Public Sub New(ByVal connection As IDbConnection, ByVal disposeOfConnection As Boolean)
            MyBase.New(connection, disposeOfConnection)
        End Sub

        ''' <summary>
        ''' Stays Nothing until GenerateDataMappings first runs, and afterwards holds the read-only
        ''' copy.
        ''' </summary>
        Private Shared m_DataMappings As DataMappingCollection
        Public Shared Function GenerateDataMappings() As DataMappingCollection
            ' The mappings are built on the first call and cached as a read-only copy, so every
            ' instance shares one collection that cannot be changed.
            If m_DataMappings Is Nothing Then
                ' "Id" is the same name as the property mapped to the ID column below.
                Dim dataMappings As New DataMappingCollection("Id")

                ' Each entry pairs a property name with a bracket-qualified column of the history
                ' table, a FilterType and a flag that is True for every entry.
                dataMappings.Add("Amount", "[AccountReceivableHistory].[Amount]", FilterType.Integer, True)
                dataMappings.Add("Date", "[AccountReceivableHistory].[Date]", FilterType.DateTime, True)
                dataMappings.Add("Id", "[AccountReceivableHistory].[ID]", FilterType.Integer, True)
                dataMappings.Add("ReferenceNumber", "[AccountReceivableHistory].[ReferenceNumber]", FilterType.Integer, True)
                ' The property name differs from its column, so the Type property is matched to
                ' the HistoryType column.
                dataMappings.Add("Type", "[AccountReceivableHistory].[HistoryType]", FilterType.Integer, True)

                m_DataMappings = dataMappings.GetReadOnlyCopy()
            End If

            Return m_DataMappings
        End Function

        ''' <summary>
        ''' Reads each column by the name it has in SelectCommand, so renaming a column there means
        ''' renaming it here too. A NULL in any column makes its CType cast throw.
        ''' </summary>
        Protected Overrides Function Map(ByVal record As IDataRecord) As CustomerAccountHistory
            ' The arguments are positional, so their order has to follow the
            ' CustomerAccountHistory constructor, and the integer HistoryType value is cast to the
            ' AccountReceivableHistoryType enum.
            Return New CustomerAccountHistory( _
                CType(record("Amount"), Decimal), _
                CType(record("Date"), Date), _
                CType(record("ID"), Integer), _
                CType(record("ReferenceNumber"), Integer), _
                CType(record("HistoryType"), AccountReceivableHistoryType) _
            )
        End Function

        ''' <summary>
        ''' All write paths throw, which stops any change to history rows through this layer.
        ''' </summary>
        Protected Overrides Function OnDeleteBusinessObject(ByVal item As CustomerAccountHistory) As CustomerAccountHistory
            ' The message text comes from the project resources and is shared by all three write
            ' overrides.
            Throw New NotSupportedException(My.Resources.ReadonlyDataLayerError)
        End Function

        Protected Overrides Function OnInsertBusinessObject(ByVal item As CustomerAccountHistory) As CustomerAccountHistory
            Throw New NotSupportedException(My.Resources.ReadonlyDataLayerError)
        End Function

        Protected Overrides Function OnUpdateBusinessObject(ByVal item As CustomerAccountHistory) As CustomerAccountHistory
            Throw New NotSupportedException(My.Resources.ReadonlyDataLayerError)
        End Function

        ''' <summary>
        ''' Every read goes through GenerateDataMappings, so all instances get the same cached
        ''' collection.
        ''' </summary>
        Public Overrides ReadOnly Property DataMappings() As RALVELIX.Data.DataMappingCollection
            Get
                Return GenerateDataMappings()
            End Get
        End Property

        ''' <summary>
        ''' The write command texts are empty because the write operations that would use them always
        ''' throw.
        ''' </summary>
        Protected Overrides ReadOnly Property DeleteCommand() As String
            Get
                Return String.Empty
            End Get
        End Property

        Protected Overrides ReadOnly Property InsertCommand() As String
            Get
                Return String.Empty
            End Get
        End Property

        ''' <summary>
        ''' Has no WHERE clause and selects every history row. Its five columns are the ones Map
        ''' reads and the ones the data mappings name.
        ''' </summary>
        Protected Overrides ReadOnly Property SelectCommand() As String
            Get
                Return "SELECT [AccountReceivableHistory].[Amount], [AccountReceivableHistory].[Date], [AccountReceivableHistory].[ID], " & _
                       "[AccountReceivableHistory].[ReferenceNumber], [AccountReceivableHistory].[HistoryType] FROM [AccountReceivableHistory]"
            End Get
        End Property

        ''' <summary>
        ''' Returns an empty text like the other write commands.
        ''' </summary>
        Protected Overrides ReadOnly Property UpdatedCommand() As String
            Get
                Return String.Empty
            End Get
        End Property
    End Class
End Namespace
