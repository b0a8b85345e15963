Imports System.Data.Linq

''' <summary>
''' A data gateway to one POS database: entities are asked for by their interface, and the
''' gateway maps each interface to its own record type.
''' </summary>
Public Interface IPosDataContext
    Inherits IDisposable

    Function CreateInstance(Of T As IEntity)() As T
    Sub InsertEntity(Of T As IEntity)(ByVal entity As T)
    Sub DeleteEntity(Of T As IEntity)(ByVal entity As T)
    Sub RefreshEntity(Of T As IEntity)(ByVal mode As RefreshMode, ByVal entity As T)
    Function RetrieveDataLayer(Of T As IEntity)() As IQueryable(Of T)
    Function ListEntities(Of T As IEntity)() As IEnumerable(Of T)
    Function ExecuteQuery(Of TResult)(ByVal query As String, ByVal ParamArray parameters() As Object) As IEnumerable(Of TResult)
    Sub CommitChanges()
    Sub CommitChanges(ByVal failureMode As ConflictMode)
End Interface
