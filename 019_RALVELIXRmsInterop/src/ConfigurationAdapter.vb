''' <summary>
''' The store's configuration options as the register holds them.
''' </summary>
Public NotInheritable Class ConfigurationAdapter
  Inherits RmsAdapterBase

  Friend Sub New(ByVal rawConfigurationObject As Object, ByVal rawSessionObject As Object)
    MyBase.New(rawConfigurationObject, rawSessionObject)
  End Sub

  ''' <summary>
  ''' Whether an option is turned on.
  ''' </summary>
  Default Public ReadOnly Property [Option](ByVal configurationOption As ConfigurationOption) As Boolean
    Get
      Return RawObject.Option(configurationOption)
    End Get
  End Property

End Class
