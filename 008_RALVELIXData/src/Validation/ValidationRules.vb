Namespace Validation

''' <summary>
''' Holds the broken rules of one business object and checks its rules. The rules themselves
''' are kept once per type in <see cref="SharedValidationRules"/>.
''' </summary>
''' <remarks>
''' The broken rules are part of the object's undo state, the target is not: it is set again
''' after an undo or deserialization through <see cref="SetTarget"/>.
''' </remarks>
<Serializable(), System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
Public Class ValidationRules

    Private m_BrokenRules As New BrokenRulesCollection

    <NonSerialized()> _
    Private m_Target As Object

    Friend Sub New(ByVal target As Object)
        m_Target = target
    End Sub

    Friend Sub SetTarget(ByVal target As Object)
        m_Target = target
    End Sub

    ''' <summary>
    ''' Adds a rule for the property named in the arguments to the rules of the target's type.
    ''' </summary>
    Public Sub AddRule(ByVal handler As RuleHandler, ByVal args As RuleArgs)
        SharedValidationRules.GetManager(m_Target.GetType(), True).AddRule(handler, args, 0)
    End Sub

    Public Sub AddRule(ByVal handler As RuleHandler, ByVal propertyName As String)
        Me.AddRule(handler, New RuleArgs(propertyName))
    End Sub

    ''' <summary>
    ''' Checks the rules of one property. No rule is kept under an empty name.
    ''' </summary>
    Public Sub CheckRules(ByVal propertyName As String)
        Dim manager As ValidationRulesManager = SharedValidationRules.GetManager(m_Target.GetType(), False)
        If manager Is Nothing OrElse String.IsNullOrEmpty(propertyName) Then Return

        ' The type is locked while its first instance adds the shared rules, so rules are only
        ' read once they are all there.
        SyncLock m_Target.GetType()
            Dim rules As RulesList = manager.GetRulesForProperty(propertyName, False)
            If rules Is Nothing Then Return
            For Each rule As IRuleMethod In rules.GetList(True)
                If rule.Invoke(m_Target) Then
                    m_BrokenRules.Remove(rule)
                Else
                    m_BrokenRules.Add(rule)
                End If
            Next
        End SyncLock
    End Sub

    Public Function GetBrokenRules() As BrokenRulesCollection
        Return m_BrokenRules
    End Function

    ''' <summary>
    ''' True while no rule of Error severity is broken.
    ''' </summary>
    Public Function IsValid() As Boolean
        Return m_BrokenRules.ErrorCount = 0
    End Function

End Class

End Namespace
