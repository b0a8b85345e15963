' Declares a form-and-help-command callback delegate; the Obsolete error flag makes any reference
' fail to compile.
Imports System.ComponentModel

Namespace RALVELIX.Common
	<Obsolete("This object was never fully implemented and is no longer a valid object.", True)> _
	<EditorBrowsable(EditorBrowsableState.Never)> _
	Public Delegate Sub UserHelpRequest(ByVal sender As System.Windows.Forms.Form, ByVal helpCommand As String)
End Namespace
