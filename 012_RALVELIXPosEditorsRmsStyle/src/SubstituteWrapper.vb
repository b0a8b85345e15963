' Wraps one IItemSubstitution and exposes the substitute item's description, lookup code and price
' as flat read-only properties, alongside IsNew and the wrapped object itself. Nothing is cached,
' so each read goes back to the entity.
Imports RALVELIX.Common
Imports RALVELIX.Pos.Entities

Class SubstituteWrapper
    Private ReadOnly _ItemSubstitute As Entities.IItemSubstitution
    Public Sub New(ByVal substitute As Entities.IItemSubstitution)
        ' Rejecting Nothing here means every property below can dereference the wrapped
        ' substitution without a null check.
        If substitute Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("substitute", GetType(IItemSubstitution))
        _ItemSubstitute = substitute
    End Sub

    Public ReadOnly Property Description() As String
        Get
            ' Read through SubstituteItem on each call, so later edits to that item show through.
            Return _ItemSubstitute.SubstituteItem.Description
        End Get
    End Property

    Public ReadOnly Property IsNew() As Boolean
        Get
            Return _ItemSubstitute.IsNew
        End Get
    End Property

    Public ReadOnly Property ItemLookupCode() As String
        Get
            Return _ItemSubstitute.SubstituteItem.ItemLookupCode
        End Get
    End Property

    Public ReadOnly Property Price() As Decimal
        Get
            Return _ItemSubstitute.SubstituteItem.Price
        End Get
    End Property

    Public ReadOnly Property Substitute() As Entities.IItemSubstitution
        Get
            ' Returns the same instance passed to the constructor.
            Return _ItemSubstitute
        End Get
    End Property

End Class
