Imports System.Collections.ObjectModel
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices

''' <summary>
''' Represents the arguments for the EntitiesSelected event.
''' </summary>
''' <remarks>This returns a collection of at least one selected entity.  If only one entity is selected it will simply return a collection with one value.</remarks>
Public Class EntitiesSelectedEventArgs(Of T)
    Inherits EventArgs

#Region "Fields"

    Private ReadOnly _Selections As ICollection(Of T)
#End Region

#Region "Constructors"

    ''' <summary>
    ''' Constructs a new instance with the given selections.
    ''' </summary>
    ''' <param name="selections">The selections made.</param>
    Public Sub New(ByVal selections As IEnumerable(Of T))
        ' Count enumerates the source, so a lazy sequence is enumerated again below. A Nothing or
        ' empty source gives an empty read-only collection.
        If (selections Is Nothing) OrElse (selections.Count = 0) Then
            Me._Selections = New ReadOnlyCollection(Of T)(New List(Of T))
        Else
            ' An IList is wrapped, not copied, so later changes to it show through Selections.
            ' Other sequences are copied into a new list.
            Dim list As IList(Of T) = TryCast(selections, IList(Of T))
            If list IsNot Nothing Then
                Me._Selections = New ReadOnlyCollection(Of T)(list)
            Else
                Me._Selections = New ReadOnlyCollection(Of T)(New List(Of T)(selections))
            End If
        End If
    End Sub

#End Region

#Region "Properties"

    ''' <summary>
    ''' Gets the selections made.
    ''' </summary>
    Public ReadOnly Property Selections() As ICollection(Of T)
        Get
            ' Backed by a ReadOnlyCollection, so Add, Remove and Clear through this ICollection
            ' throw NotSupportedException.
            Return Me._Selections
        End Get
    End Property

#End Region

End Class


''' <summary>
''' Represents the arguments for the EntitySelected event.
''' </summary>
Public Class EntitySelectedEventArgs(Of T)
    Inherits EventArgs

#Region "Fields"

    Private ReadOnly _Selection As T
#End Region

#Region "Constructors"

    ''' <summary>
    ''' Constructs a new instance with the given selection.
    ''' </summary>
    ''' <param name="selection">The selection made.</param>
    Public Sub New(ByVal selection As T)
        ' There is no null check, so Selection may be Nothing.
        Me._Selection = selection
    End Sub

#End Region

#Region "Properties"

    ''' <summary>
    ''' Gets the selected entity.
    ''' </summary>
    Public ReadOnly Property Selection() As T
        Get
            Return Me._Selection
        End Get
    End Property

#End Region

End Class


''' <summary>
''' Represents the arguments for a lookup event.
''' </summary>
Public Class LookupEventArgs(Of T)
    Inherits EventArgs

#Region "Properties"

    ''' <summary>
    ''' Gets or sets the result of the lookup.
    ''' </summary>
    Public Property Result() As T
#End Region

End Class


''' <summary>
''' Represents the arguments for a lookup event.
''' </summary>
Public Class LookupEventArgs(Of TKey, TResult)
    Inherits EventArgs

#Region "Fields"

    Private ReadOnly _Key As TKey

#End Region

#Region "Constructors"

    ''' <summary>
    ''' Constructs a new instance with the given value.
    ''' </summary>
    ''' <param name="key">The key to lookup the result for.</param>
    Public Sub New(ByVal key As TKey)
        ' The key is fixed at construction. Result is set by the handler and holds the default of
        ' TResult until then.
        Me._Key = key
    End Sub

#End Region

#Region "Properties"

    ''' <summary>
    ''' Gets the key for the lookup.
    ''' </summary>
    Public ReadOnly Property Key() As TKey
        Get
            Return Me._Key
        End Get
    End Property

    ''' <summary>
    ''' Gets or sets the result of the lookup.
    ''' </summary>
    Public Property Result() As TResult

#End Region

End Class

''' <summary>
''' Represents the arguments for a lookup event.
''' </summary>
<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1005:AvoidExcessiveParametersOnGenericTypes", Justification:="Desing choice for flexablity.")> _
Public Class LookupEventArgs(Of TKey1, TKey2, TResult)
    Inherits EventArgs

#Region "Fields"

    Private ReadOnly _Key1 As TKey1
    Private ReadOnly _Key2 As TKey2

#End Region

#Region "Constructors"

    ''' <summary>
    ''' Constructs a new instance with the given value.
    ''' </summary>
    ''' <param name="key1">The key to lookup the result for.</param>
    ''' <param name="key2">The key to lookup the result for.</param>
    Public Sub New(ByVal key1 As TKey1, ByVal key2 As TKey2)
        ' Both keys are fixed at construction. Result holds the default of TResult until a handler
        ' sets it.
        Me._Key1 = key1
        Me._Key2 = key2
    End Sub

#End Region

#Region "Properties"


    ''' <summary>
    ''' Gets the key for the lookup.
    ''' </summary>
    Public ReadOnly Property Key1() As TKey1
        Get
            Return Me._Key1
        End Get
    End Property

    ''' <summary>
    ''' Gets the key for the lookup.
    ''' </summary>
    Public ReadOnly Property Key2() As TKey2
        Get
            Return Me._Key2
        End Get
    End Property

    ''' <summary>
    ''' Gets or sets the result of the lookup.
    ''' </summary>
    Public Property Result() As TResult

#End Region

End Class

''' <summary>
''' Represents the arguments for a lookup event that returns a collection.
''' </summary>
''' <typeparam name="T">The type of the result.</typeparam>
Public Class LookupListEventArgs(Of T)
    Inherits EventArgs

#Region "Fields"

    Private ReadOnly _Data As IList(Of T)

#End Region

#Region "Constructors"

    ''' <summary>
    ''' Constructs a new instance of this class.
    ''' </summary>
    Public Sub New()
        ' The list exists from the start, so handlers add to Results rather than replace it.
        ' Result and Results return this same list.
        Me._Data = New List(Of T)
    End Sub

#End Region

#Region "Properties"

    ''' <summary>
    ''' Gets the result of the lookup.
    ''' </summary>
    <Obsolete("Please use Results intead."), System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
    Public ReadOnly Property Result() As IList(Of T)
        Get
            Return Me._Data
        End Get
    End Property

    ''' <summary>
    ''' Gets the results of the lookup.
    ''' </summary>
    Public ReadOnly Property Results() As IList(Of T)
        Get
            Return Me._Data
        End Get
    End Property

#End Region

End Class

''' <summary>
''' Represents the arguments for a lookup event that returns a collection.
''' </summary>
''' <typeparam name="TKey">The type of the key used to lookup the result.</typeparam>
''' <typeparam name="TResults">The type of the result.</typeparam>
Public Class LookupListEventArgs(Of TKey, TResults)
    Inherits EventArgs

#Region "Fields"

    Private ReadOnly _Key As TKey
    Private ReadOnly _Results As List(Of TResults)

#End Region

#Region "Constructors"

    ''' <summary>
    ''' Constructs a new instance with the given value.
    ''' </summary>
    ''' <param name="key">The key to lookup the result for.</param>
    Public Sub New(ByVal key As TKey)
        Me._Key = key
        ' Results is exposed only as ICollection, but it is backed by this list, and handlers add
        ' into it.
        Me._Results = New List(Of TResults)
    End Sub

#End Region

#Region "Properties"

    ''' <summary>
    ''' Gets the key for the lookup.
    ''' </summary>
    Public ReadOnly Property Key() As TKey
        Get
            Return Me._Key
        End Get
    End Property

    ''' <summary>
    ''' Gets the result of the lookup.
    ''' </summary>
    Public ReadOnly Property Results() As ICollection(Of TResults)
        Get
            Return Me._Results
        End Get
    End Property

#End Region

End Class
