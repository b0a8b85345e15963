''' <summary>
''' An entity that can keep a snapshot of its values and go back to it.
''' </summary>
Public Interface IRevertableEntity
    Inherits IEntity
    Sub DeleteSnapshot()
    Sub RevertToSnapshot()
    Sub TakeSnapshot()
End Interface
