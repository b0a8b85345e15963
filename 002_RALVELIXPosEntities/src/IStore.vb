''' <summary>
''' A store of the headquarters.
''' </summary>
Public Interface IStore
    Inherits IEntity
    Property AccountName() As String
    ReadOnly Property LastUpdated() As Date?
    Property ParentStore() As IStore
    Property Region() As String
    Property StoreCode() As String
End Interface
