Namespace RALVELIX.Common
<Serializable()> _
Friend Class CustomDatabaseConnectionUpdatedEventArgs
  Inherits DatabaseConnectionUpdatedEventArgs

#Region " Construction / Destruction "
  ''' <summary>
  ''' Also records which kind of edit produced the updated connection.
  ''' </summary>
  Public Sub New(ByVal database As IInternalDatabaseConnection, ByVal type As Forms.CustomDatabaseConnectionForm.EditType)
    ' The base constructor is handed the connection; this subclass adds only the edit type on top
    ' of it.
    MyBase.New(database)
    _Type = type
  End Sub
#End Region

#Region " Properties "

  ''' <summary>
  ''' ReadOnly, so the edit type set once by the constructor cannot change afterwards for any
  ''' handler reading it.
  ''' </summary>
  Private ReadOnly _Type As Forms.CustomDatabaseConnectionForm.EditType
  Public ReadOnly Property EditType() As Forms.CustomDatabaseConnectionForm.EditType
    Get
      Return _Type
    End Get
  End Property

#End Region

End Class
End Namespace
