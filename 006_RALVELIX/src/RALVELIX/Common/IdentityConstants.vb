Namespace RALVELIX.Common
  ''' <summary>
  ''' The key value that a record is given for a reference that is not set: rows of the store
  ''' database keep 0 in such a key column.
  ''' </summary>
  <HideModuleName()> _
  Public Module IdentityConstants

    Public Const DEFAULT_INDENTITY_VALUE As Integer = 0

  End Module
End Namespace
