Imports System.ComponentModel
Imports RALVELIX.Common
Imports RALVELIX.Common.Extensions

Namespace Validation
''' <summary>
''' Classifies the severity (impact) of a rule broken.
''' </summary>
<EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
Public Enum RuleSeverity

    ''' <summary>
    ''' This rule has been broken such that no data
    ''' can be saved to the business object until this
    ''' rule is satisfied.
    ''' </summary>
    [Error]

    ''' <summary>
    ''' This rule has been broken, but this does not
    ''' affect the ability to save data. This is simply
    ''' a warning to the user.
    ''' </summary>
    Warning

    ''' <summary>
    ''' This is simply an informational message to show
    ''' the user, but it does not represent an error condition.
    ''' </summary>
    Information

End Enum

End Namespace
