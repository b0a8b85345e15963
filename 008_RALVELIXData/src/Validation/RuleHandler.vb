Imports RALVELIX.Common
Imports System.ComponentModel

Namespace Validation
''' <summary>
''' Represents the handler used by RALVELIX for validation rules.
''' </summary>
''' <param name="target">The object being validated.</param>
''' <param name="ruleArguments">Information about the field/rule being validated.</param>
<EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
Public Delegate Function RuleHandler(ByVal target As Object, ByVal ruleArguments As RuleArgs) As Boolean

''' <summary>
''' Represents the typed handler used by RALVELIX for validation rules.
''' </summary>
''' <typeparam name="T">The type of object being validated.</typeparam>
''' <typeparam name="R">The type of <see cref="RuleArgs"/> being used.</typeparam>
''' <param name="target">The object being validated.</param>
''' <param name="ruleArguments">Information about the field/rule being validated.</param>
''' <returns>If the rule passes or fails.</returns>
<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1704:IdentifiersShouldBeSpelledCorrectly", _
    MessageId:="R", _
    Justification:="Best practices dictate that Generic identifiers should be a single letter.")> _
<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1715:IdentifiersShouldHaveCorrectPrefix", _
    MessageId:="T", _
    Justification:="T is already being used.")> _
Public Delegate Function RuleHandler(Of T, R As RuleArgs)(ByVal target As T, ByVal ruleArguments As R) As Boolean

End Namespace
