Imports System.Data
Imports System.Data.Linq
Imports System.IO

''' <summary>
''' Base of the LINQ to SQL data gateways. A gateway supplies its DataContext and maps each entity
''' interface to the record type that serves it; the base does the rest through that map.
''' </summary>
Public MustInherit Class PosDataContextBase
    Implements IPosDataContext

    Private ReadOnly _TypeMappings As New Dictionary(Of Type, Type)
    Private ReadOnly _DataContext As DataContext
    Private _Disposed As Boolean

    ''' <summary>
    ''' A read-only gateway turns object tracking off, so what it lists can't be changed and
    ''' committed.
    ''' </summary>
    Protected Sub New(ByVal connection As IDbConnection, ByVal [readOnly] As Boolean, ByVal logger As TextWriter, ByVal loadOptions As DataLoadOptions)
        _DataContext = CreateDataContext(connection)
        _DataContext.Log = logger
        If loadOptions IsNot Nothing Then _DataContext.LoadOptions = loadOptions
        _DataContext.ObjectTrackingEnabled = Not [readOnly]
    End Sub

    Protected MustOverride Function CreateDataContext(ByVal connection As IDbConnection) As DataContext

    ''' <summary>
    ''' The provider name of the gateway, as PosGateway.CreatePosDataLayer takes it.
    ''' </summary>
    Protected MustOverride ReadOnly Property Name() As String

    Protected ReadOnly Property DataContext() As DataContext
        Get
            Return _DataContext
        End Get
    End Property

    Protected Sub AddTypeMapping(ByVal interfaceType As Type, ByVal entityType As Type)
        _TypeMappings(interfaceType) = entityType
    End Sub

    ''' <summary>
    ''' The record type mapped to T; an interface that the gateway doesn't map raises
    ''' NotSupportedException.
    ''' </summary>
    Protected Function RetrieveEntityType(Of T As IEntity)() As Type
        Dim entityType As Type = Nothing
        If Not _TypeMappings.TryGetValue(GetType(T), entityType) Then
            Throw New NotSupportedException(String.Format("The {0} data gateway does not map {1}.", Me.Name, GetType(T).Name))
        End If
        Return entityType
    End Function

    Public Function CreateInstance(Of T As IEntity)() As T Implements IPosDataContext.CreateInstance
        Return DirectCast(Activator.CreateInstance(RetrieveEntityType(Of T)()), T)
    End Function

    Public Sub InsertEntity(Of T As IEntity)(ByVal entity As T) Implements IPosDataContext.InsertEntity
        _DataContext.GetTable(RetrieveEntityType(Of T)()).InsertOnSubmit(entity)
    End Sub

    Public Sub DeleteEntity(Of T As IEntity)(ByVal entity As T) Implements IPosDataContext.DeleteEntity
        _DataContext.GetTable(RetrieveEntityType(Of T)()).DeleteOnSubmit(entity)
    End Sub

    Public Sub RefreshEntity(Of T As IEntity)(ByVal mode As RefreshMode, ByVal entity As T) Implements IPosDataContext.RefreshEntity
        _DataContext.Refresh(mode, entity)
    End Sub

    Public Function RetrieveDataLayer(Of T As IEntity)() As IQueryable(Of T) Implements IPosDataContext.RetrieveDataLayer
        Return DirectCast(_DataContext.GetTable(RetrieveEntityType(Of T)()), IQueryable(Of T))
    End Function

    Public Overridable Function ListEntities(Of T As IEntity)() As IEnumerable(Of T) Implements IPosDataContext.ListEntities
        Return RetrieveDataLayer(Of T)()
    End Function

    Public Function ExecuteQuery(Of TResult)(ByVal query As String, ByVal ParamArray parameters() As Object) As IEnumerable(Of TResult) Implements IPosDataContext.ExecuteQuery
        Return _DataContext.ExecuteQuery(Of TResult)(query, parameters)
    End Function

    Public Sub CommitChanges() Implements IPosDataContext.CommitChanges
        _DataContext.SubmitChanges()
    End Sub

    Public Sub CommitChanges(ByVal failureMode As ConflictMode) Implements IPosDataContext.CommitChanges
        _DataContext.SubmitChanges(failureMode)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not _Disposed Then
            _DataContext.Dispose()
            _Disposed = True
        End If
        GC.SuppressFinalize(Me)
    End Sub
End Class
