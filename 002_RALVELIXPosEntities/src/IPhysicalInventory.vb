''' <summary>
''' A physical inventory count.
''' </summary>
Public Interface IPhysicalInventory
    Inherits IEntity
    ''' <summary>
    ''' CloseTime, LastRefresh and OpenTime are both read-only and nullable, so readers must handle
    ''' Nothing.
    ''' </summary>
    ReadOnly Property CloseTime() As Date?
    Property Code() As String
    Property Description() As String
    ''' <summary>
    ''' Entries cannot be replaced, but counts can be added or removed through ICollection.
    ''' </summary>
    ReadOnly Property Entries() As ICollection(Of IPhysicalInventoryEntry)
    ReadOnly Property LastRefresh() As Date?
    ReadOnly Property OpenTime() As Date?
    Property Status() As PhysicalInventoryStatus
    Property StoreId() As Integer
End Interface
