''' <summary>
''' Extends IItemGroup with read-only Level and Parent integers and a SetParent method taking an
''' integer id.
''' </summary>
Public Interface IChildItemGroup
    Inherits IItemGroup

    Sub SetParent(ByVal id As Integer)


    ReadOnly Property Level() As Integer

    ReadOnly Property Parent() As Integer

End Interface
