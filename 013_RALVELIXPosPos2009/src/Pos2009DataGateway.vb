' Builds the POS2009 data gateway on top of PosDataContextBase. Each shorter constructor passes
' Nothing for the logger or load options it lacks and hands off to the four-argument one, which
' runs the base constructor and then registers the interface-to-class pairs for the entities.
' CreateDataContext and Name override base members to supply a Pos2009DataContext over a given
' connection and the fixed name POS2009.
Imports System.Data.Linq
Imports System.Data
Imports System.IO
Imports RALVELIX.Pos.Entities
Imports RALVELIX.Common

Public Class Pos2009DataGateway
    Inherits PosDataContextBase

    ''' <summary>
    ''' Public and constant, so code can compare against the gateway name without an instance; Name
    ''' returns this value.
    ''' </summary>
    Public Const PosDataContextName As String = "POS2009"

    Public Sub New(ByVal connection As IDbConnection, ByVal [readOnly] As Boolean)
        Me.New(connection, [readOnly], Nothing)
    End Sub

    Public Sub New(ByVal connection As IDbConnection, ByVal [readOnly] As Boolean, ByVal logger As TextWriter)
        Me.New(connection, [readOnly], logger, Nothing)
    End Sub

    ''' <summary>
    ''' The mappings are added only after MyBase.New returns, so anything the base constructor runs
    ''' happens before they are registered.
    ''' </summary>
    Public Sub New(ByVal connection As IDbConnection, ByVal [readOnly] As Boolean, ByVal logger As TextWriter, ByVal loadOptions As DataLoadOptions)
        MyBase.New(connection, [readOnly], logger, loadOptions)
        AddTypeMappings()
    End Sub

    ''' <summary>
    ''' Pairs each entity interface with its concrete LINQ to SQL class; ISupplierListEntry maps to
    ''' SupplierList, whose name does not follow the interface name.
    ''' </summary>
    Private Sub AddTypeMappings()
        AddTypeMapping(GetType(ICategory), GetType(Category))
        AddTypeMapping(GetType(ICurrency), GetType(Currency))
        AddTypeMapping(GetType(IDepartment), GetType(Department))
        AddTypeMapping(GetType(IItem), GetType(Item))
        AddTypeMapping(GetType(IItemAlias), GetType(ItemAlias))
        AddTypeMapping(GetType(IItemMessage), GetType(ItemMessage))
        AddTypeMapping(GetType(ISupplier), GetType(Supplier))
        AddTypeMapping(GetType(ISupplierListEntry), GetType(SupplierList))
    End Sub

    ''' <summary>
    ''' Wraps the given connection in a new Pos2009DataContext on every call; no context is cached
    ''' here.
    ''' </summary>
    Protected Overrides Function CreateDataContext(ByVal connection As IDbConnection) As DataContext
        Return New Pos2009DataContext(connection)
    End Function

    Protected Overrides ReadOnly Property Name() As String
        Get
            Return PosDataContextName
        End Get
    End Property

End Class
