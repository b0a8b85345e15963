Namespace Validation

''' <summary>
''' Rule methods for <see cref="ValidationRules.AddRule"/>. Each reads the named property of
''' the target and, when the rule is broken, sets the description and returns False.
''' </summary>
<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
Public NotInheritable Class CommonRules

    Private Sub New()
    End Sub

    Private Shared Function GetValue(ByVal target As Object, ByVal e As RuleArgs) As Object
        Return CallByName(target, e.PropertyName, CallType.Get)
    End Function

    ''' <summary>
    ''' Broken when the value is Nothing or empty.
    ''' </summary>
    Public Shared Function StringRequired(ByVal target As Object, ByVal e As RuleArgs) As Boolean
        If String.IsNullOrEmpty(CStr(GetValue(target, e))) Then
            e.Description = String.Format(My.Application.Culture, My.Resources.StringRequiredRule, e.FriendlyName)
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Broken when the value is longer than <see cref="MaxLengthRuleArgs.MaxLength"/>.
    ''' </summary>
    Public Shared Function StringMaxLength(ByVal target As Object, ByVal e As RuleArgs) As Boolean
        Dim maxLength As Integer = DirectCast(e, MaxLengthRuleArgs).MaxLength
        Dim value As String = CStr(GetValue(target, e))
        If value IsNot Nothing AndAlso value.Length > maxLength Then
            e.Description = String.Format(My.Application.Culture, My.Resources.StringMaxLengthRule, e.FriendlyName, maxLength)
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Broken when the value is less than the <see cref="ValueRuleArgs(Of T).Value"/>.
    ''' </summary>
    Public Shared Function MinValue(Of T As IComparable)(ByVal target As Object, ByVal e As RuleArgs) As Boolean
        Dim limit As T = DirectCast(e, ValueRuleArgs(Of T)).Value
        If CType(GetValue(target, e), T).CompareTo(limit) < 0 Then
            e.Description = String.Format(My.Application.Culture, My.Resources.MinValueRule, e.FriendlyName, limit)
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Broken when the value is greater than the <see cref="ValueRuleArgs(Of T).Value"/>.
    ''' </summary>
    Public Shared Function MaxValue(Of T As IComparable)(ByVal target As Object, ByVal e As RuleArgs) As Boolean
        Dim limit As T = DirectCast(e, ValueRuleArgs(Of T)).Value
        If CType(GetValue(target, e), T).CompareTo(limit) > 0 Then
            e.Description = String.Format(My.Application.Culture, My.Resources.MaxValueRule, e.FriendlyName, limit)
            Return False
        End If
        Return True
    End Function

End Class

End Namespace
