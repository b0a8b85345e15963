''' <summary>
''' Event data that carries one IDriversLicense, given at construction and exposed read-only through
''' DriversLicense; it can't be replaced afterward.
''' </summary>
<Serializable(), System.ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
Public Class DriversLicenseEventArgs
  Inherits EventArgs

#Region " Constructor(s) "

  Public Sub New(ByVal license As IDriversLicense)
    _License = license
  End Sub

#End Region

#Region " Properties "

  Public ReadOnly Property DriversLicense() As IDriversLicense
    Get
      Return _License
    End Get
  End Property
  Private ReadOnly _License As IDriversLicense

#End Region

End Class
