''' <summary>
''' Item group contract with editable Code and Name strings and a read-only integer ID.
''' </summary>
Public Interface IItemGroup
    Property Code() As String

    ReadOnly Property ID() As Integer

    Property Name() As String
End Interface
