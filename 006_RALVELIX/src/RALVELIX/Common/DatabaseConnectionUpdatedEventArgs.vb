' Carries a database connection as the payload of an event, exposing it read-only to handlers once
' the object is constructed.
Namespace RALVELIX.Common
<Serializable()> _
Friend Class DatabaseConnectionUpdatedEventArgs
  Inherits EventArgs

#Region " Construction / Destruction "
  ''' <summary>
  ''' Stores the given connection as it is, so a null argument is accepted and later handed out
  ''' unchanged.
  ''' </summary>
  Public Sub New(ByVal database As IInternalDatabaseConnection)
    _Database = database
  End Sub
#End Region

#Region " Properties "

  Private ReadOnly _Database As IInternalDatabaseConnection
  Public ReadOnly Property Connection() As IInternalDatabaseConnection
    Get
      Return _Database
    End Get
  End Property

#End Region

End Class
End Namespace
