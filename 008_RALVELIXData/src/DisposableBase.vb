Imports System.ComponentModel

''' <summary>
''' Represents a simple implementation of <see cref="IDisposable"/>.
''' </summary>
Public Class DisposableBase
    Implements IDisposable

    ''' <summary>
    ''' Created lazily on the first registration, so it stays Nothing for objects that register
    ''' nothing.
    ''' </summary>
    Private _DisposableItems As IList(Of IDisposable)
    Private _Disposed As Boolean

#Region " Constructors "

    ''' <summary>
    ''' Creates a new instance of <see cref="DisposableBase">DisposableBase</see>.
    ''' </summary>
    Protected Sub New()
        MyBase.New()

    End Sub

#End Region

#Region " Protected Methods "

    ''' <summary>
    ''' Registers a component to be properly disposed.
    ''' </summary>
    ''' <param name="component">The component to dispose.</param>
    Protected Sub AddDisposableItem(ByVal component As IDisposable)
        If Me._DisposableItems Is Nothing Then
            Me._DisposableItems = New ObjectModel.Collection(Of IDisposable)()
        End If

        Me._DisposableItems.Add(component)
    End Sub

    ''' <summary>
    ''' Disposes of the resources associated with the current object.
    ''' </summary>
    ''' <param name="disposing">Called from Dispose, not the destructor.</param>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' Repeated calls return here, so registered items are disposed at most once.
        If Me.Disposed Then Exit Sub

        ' Registered items are touched only when disposing is True. They are disposed in
        ' registration order, and Nothing entries are skipped.
        If disposing AndAlso Me._DisposableItems IsNot Nothing Then
            Dim disposableItem As IDisposable
            For i As Int32 = 0 To Me._DisposableItems.Count - 1
                disposableItem = Me._DisposableItems.Item(i)
                If disposableItem IsNot Nothing Then disposableItem.Dispose()
            Next
        End If

        ' Marked as disposed even when disposing is False, so a later Dispose call will not
        ' dispose the registered items.
        Me._Disposed = True
    End Sub

    ''' <summary>
    ''' Removes a component from disposing mechanism.
    ''' </summary>
    ''' <param name="component">The component to remove.</param>
    Protected Sub RemoveDisposableItem(ByVal component As IDisposable)
        ' Needs at least one earlier AddDisposableItem call, because the list is created only
        ' there.
        Me._DisposableItems.Remove(component)
    End Sub

#End Region

#Region " Public Methods "

    ''' <summary>
    ''' Disposes of the resources associated with the current object.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Me.Dispose(True)
        ' Runs after the cleanup above, so no finalization is queued for an object that is already
        ' disposed.
        GC.SuppressFinalize(Me)
    End Sub

#End Region

#Region " Public Properties "

    ''' <summary>
    ''' Whether the current object has been disposed.
    ''' </summary>
    ''' <value><see langword="True"/> if disposed; otherwise, <see langword="False"/>.</value>
    ''' <remarks>This property is useful for determining whether the
    ''' <see cref="Dispose()">Dispose</see> method has already been called (directly or implicitly).</remarks>
    Public Overridable ReadOnly Property Disposed() As Boolean
        Get
            Return Me._Disposed
        End Get
    End Property

#End Region

End Class
