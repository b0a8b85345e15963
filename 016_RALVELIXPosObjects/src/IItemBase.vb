''' <summary>
''' What an item and an item class have in common.
''' </summary>
Public Interface IItemBase

    ReadOnly Property Description() As String
    ReadOnly Property ItemLookupCode() As String
    ReadOnly Property ItemType() As ItemType
    ReadOnly Property ItemTypeText() As String

End Interface
