''' <summary>
''' A row of a POS database that a data gateway maps; Id is 0 until the row is inserted.
''' </summary>
Public Interface IEntity
    ReadOnly Property Id() As Integer
    ReadOnly Property IsNew() As Boolean
End Interface
