' Captures one failed rule for reporting. The constructor copies the description, property name
' and severity from the rule's arguments, and the rule name from the rule, into private fields.
' Read-only properties then return those fields.
Namespace Validation

''' <summary>
''' Represents a single broken rule in a BusinessBase 
''' object.
''' </summary>
<Serializable(), System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
Public Class BrokenRule

#Region " Private Fields "

    Private m_Description As String
    Private m_Property As String
    Private m_RuleName As String
    Private m_Severity As RuleSeverity

#End Region

#Region " Constructors "

    Friend Sub New(ByVal rule As IRuleMethod)

        ' Reads the arguments through a late-bound CallByName on the property named RuleArgs, so
        ' it works with both RuleMethod classes even though their RuleArgs properties have
        ' different static types. A rule lacking that property fails at run time.
        Dim args As RuleArgs = CType(CallByName(rule, "RuleArgs", CallType.Get), RuleArgs)

        m_Description = args.Description
        m_Property = args.PropertyName
        m_RuleName = rule.RuleName
        m_Severity = args.Severity

    End Sub

#End Region

#Region " Properties "

    Public ReadOnly Property Description() As String
        Get

            Return m_Description
        End Get
    End Property

    Public ReadOnly Property [Property]() As String
        Get

            Return m_Property
        End Get
    End Property

    Public ReadOnly Property RuleName() As String
        Get

            Return m_RuleName
        End Get
    End Property

    Public ReadOnly Property Severity() As RuleSeverity
        Get

            Return m_Severity
        End Get
    End Property

#End Region

End Class
End Namespace
