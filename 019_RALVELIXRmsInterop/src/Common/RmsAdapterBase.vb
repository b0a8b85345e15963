Namespace Common

  ''' <summary>
  ''' Base of every adapter: holds the host object that one adapter wraps and the host session it
  ''' came from. Members of the host objects are reached late-bound (Option Strict Off).
  ''' </summary>
  Public MustInherit Class RmsAdapterBase

    Private ReadOnly _RawObject As Object
    Private ReadOnly _RawSessionObject As Object

    Protected Friend Sub New(ByVal rawObject As Object, ByVal rawSessionObject As Object)
      _RawObject = rawObject
      _RawSessionObject = rawSessionObject
    End Sub

    ''' <summary>
    ''' The host object this adapter wraps.
    ''' </summary>
    Protected Friend ReadOnly Property RawObject() As Object
      Get
        Return _RawObject
      End Get
    End Property

    ''' <summary>
    ''' The host session the wrapped object belongs to.
    ''' </summary>
    Protected Friend ReadOnly Property RawSessionObject() As Object
      Get
        Return _RawSessionObject
      End Get
    End Property

    ''' <summary>
    ''' The text the host session gives for the status of its last call.
    ''' </summary>
    Protected ReadOnly Property CurrentStatusText() As String
      Get
        Return CStr(_RawSessionObject.CurrentStatusText)
      End Get
    End Property

    ''' <summary>
    ''' Asks the host to redraw the POS screen, so that a change made here is shown.
    ''' </summary>
    Protected Sub ForceScreenRefresh()
      _RawSessionObject.RefreshScreen()
    End Sub

  End Class

End Namespace
