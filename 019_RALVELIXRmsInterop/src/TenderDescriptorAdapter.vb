''' <summary>
''' A tender the store takes.
''' </summary>
Public NotInheritable Class TenderDescriptorAdapter
  Inherits RmsAdapterBase

  ''' <summary>
  ''' Friend, so only code inside this assembly wraps a host tender object; the raw tender and the
  ''' session object are both handed on to RmsAdapterBase, which the three properties read through
  ''' RawObject.
  ''' </summary>
  Friend Sub New(ByVal rawTenderDescriptorObject As Object, ByVal rawSessionObject As Object)
    MyBase.New(rawTenderDescriptorObject, rawSessionObject)
  End Sub

  Public ReadOnly Property Description() As String
    Get
      Return RawObject.Description
    End Get
  End Property

  Public ReadOnly Property Id() As Integer
    Get
      Return RawObject.ID
    End Get
  End Property

  Public ReadOnly Property TenderType() As TenderType
    Get
      Return RawObject.TenderType
    End Get
  End Property

End Class
