Namespace Validation
''' <summary>
''' Implemented as a standard validator class to `perform custom validation logic.
''' </summary>
Friend Interface IRuleMethod

    ''' <summary>
    ''' Takes an untyped target, as the non-generic RuleHandler does.
    ''' </summary>
    Function Invoke(ByVal target As Object) As Boolean

    ReadOnly Property Priority() As Integer

    ReadOnly Property RuleName() As String

End Interface
End Namespace
