''' <summary>
''' The register the POS runs on.
''' </summary>
Public NotInheritable Class RegisterAdapter
  Inherits RmsAdapterBase

  ''' <summary>
  ''' Wraps the host register object together with its session.
  ''' </summary>
  Friend Sub New(ByVal rawRegisterObject As Object, ByVal rawSessionObject As Object)
    MyBase.New(rawRegisterObject, rawSessionObject)
  End Sub

  ''' <summary>
  ''' The register's open batch.
  ''' </summary>
  Public ReadOnly Property Batch() As BatchAdapter
    Get
      ' Every read creates a new BatchAdapter over whatever batch the host reports at that moment,
      ' with the same session. Two reads therefore give separate adapter objects.
      Return New BatchAdapter(RawObject.Batch, RawSessionObject)
    End Get
  End Property

  Public ReadOnly Property Description() As String
    Get
      Return RawObject.Description
    End Get
  End Property

  Public ReadOnly Property Id() As Integer
    Get
      ' Id and Number are read from separate host members and both are converted to Integer.
      Return RawObject.ID
    End Get
  End Property

  Public ReadOnly Property Number() As Integer
    Get
      Return RawObject.Number
    End Get
  End Property

End Class

''' <summary>
''' A register's batch.
''' </summary>
Public NotInheritable Class BatchAdapter
  Inherits RmsAdapterBase

  ''' <summary>
  ''' In this code, only RegisterAdapter.Batch constructs this adapter, passing on the register's
  ''' session.
  ''' </summary>
  Friend Sub New(ByVal rawBatchObject As Object, ByVal rawSessionObject As Object)
    MyBase.New(rawBatchObject, rawSessionObject)
  End Sub

  Public ReadOnly Property BatchNumber() As Integer
    Get
      ' Read from the host batch on every call, so it reflects the batch the host currently holds.
      Return RawObject.BatchNumber
    End Get
  End Property

End Class
