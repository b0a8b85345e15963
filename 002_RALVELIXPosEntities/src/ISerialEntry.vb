''' <summary>
''' A serial number of a serialized item.
''' </summary>
Public Interface ISerialEntry
    Inherits IEntity
    ReadOnly Property HQId() As Integer
    ''' <summary>
    ''' Item is read-only, so an entry's item cannot be reassigned through this interface.
    ''' </summary>
    ReadOnly Property Item() As IItem
    ReadOnly Property LastUpdated() As Date
    ''' <summary>
    ''' Three separate serial number strings are kept for each entry.
    ''' </summary>
    Property SerialNumber1() As String
    Property SerialNumber2() As String
    Property SerialNumber3() As String
    Property Status() As SerialNumberStatus
    ''' <summary>
    ''' StatusText is read-only and sits beside the settable Status.
    ''' </summary>
    ReadOnly Property StatusText() As String
    ReadOnly Property StoreId() As Integer
    Property TransactionEntryId() As Integer
End Interface
