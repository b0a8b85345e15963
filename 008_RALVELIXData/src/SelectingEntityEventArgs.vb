''' <summary>
''' Represents information useful for a given selection event.
''' </summary>
''' <typeparam name="T">The type of object being selected.</typeparam>
Public Class SelectingEntityEventArgs(Of T)
    Inherits EventArgs

    ''' <summary>
    ''' The type's default value until the constructor or a handler sets it. Handlers may overwrite
    ''' it to change what ends up selected.
    ''' </summary>
    Private _Selection As T

#Region " Constructors "

    ''' <summary>
    ''' Creates a new instance of <see cref="SelectingEntityEventArgs(Of T)"/>.
    ''' </summary>
    Public Sub New()
        Me.New(Nothing)   ' Delegate to our overloaded constructor

    End Sub

    ''' <summary>
    ''' Creates a new instance of <see cref="SelectingEntityEventArgs(Of T)"/>.
    ''' </summary>
    ''' <param name="initialSelection">The initial selection.</param>
    Public Sub New(ByVal initialSelection As T)
        ' The initial selection goes through the same property that handlers use later.
        Me.Selection = initialSelection

    End Sub

#End Region

#Region " Public Properties "

    ''' <summary>
    ''' The selected value.
    ''' </summary>
    ''' <remarks>This value may be changed if special criteria needs to be applied.</remarks>
    Public Property Selection() As T
        Get
            Return Me._Selection
        End Get
        Set(ByVal value As T)
            Me._Selection = value
        End Set
    End Property

#End Region

End Class



''' <summary>
''' Represents information useful for a given selection event based on a single key.
''' </summary>
''' <typeparam name="TKey">The type of the key.</typeparam>
''' <typeparam name="TSelection">The type of object being selected.</typeparam>
Public Class SelectingEntityEventArgs(Of TKey, TSelection)
    Inherits SelectingEntityEventArgs(Of TSelection)

    ''' <summary>
    ''' Fixed at construction. Only Selection can change while the event is being handled.
    ''' </summary>
    Private _Key As TKey

#Region " Constructors "

    ''' <summary>
    ''' Creates a new instance of <see cref="SelectingEntityEventArgs(Of TKey, TSelection)"/>.
    ''' </summary>
    ''' <param name="key">The key.</param>
    Public Sub New(ByVal key As TKey)
        ' Nothing as TSelection becomes the type's default, so a value-type selection starts at
        ' zero or its default, not null.
        Me.New(key, Nothing)   ' Delegate to our overloaded constructor

    End Sub

    ''' <summary>
    ''' Creates a new instance of <see cref="SelectingEntityEventArgs(Of TKey, TSelection)"/>.
    ''' </summary>
    ''' <param name="key">The key.</param>
    ''' <param name="initialSelection">The initial selection.</param>
    Public Sub New(ByVal key As TKey, ByVal initialSelection As TSelection)
        ' The base constructor runs first and stores the initial selection. The key is stored
        ' afterwards and is read-only from then on.
        MyBase.New(initialSelection)

        Me._Key = key

    End Sub

#End Region

#Region " Public Properties "

    ''' <summary>
    ''' The key.
    ''' </summary>
    Public ReadOnly Property Key() As TKey
        Get
            Return Me._Key
        End Get
    End Property

#End Region

End Class



''' <summary>
''' Represents information useful for a given selection event based on a correlation between two separate keys.
''' </summary>
''' <typeparam name="TKey1">The type of the first key.</typeparam>
''' <typeparam name="TKey2">The type of the second key.</typeparam>
''' <typeparam name="TSelection">The type of object being selected.</typeparam>
Public Class SelectingEntityEventArgs(Of TKey1, TKey2, TSelection)
    Inherits SelectingEntityEventArgs(Of TSelection)

    ''' <summary>
    ''' Both keys are fixed at construction, and neither is checked for Nothing.
    ''' </summary>
    Private _Key1 As TKey1
    Private _Key2 As TKey2

#Region " Constructors "

    ''' <summary>
    ''' Creates a new instance of <see cref="SelectingEntityEventArgs(Of Tkey1, TKey2, TSelection)"/>.
    ''' </summary>
    ''' <param name="key1">They primary key.</param>
    ''' <param name="key2">The secondary key.</param>
    Public Sub New(ByVal key1 As TKey1, ByVal key2 As TKey2)
        ' As in the single-key form, Nothing gives TSelection's default, so value-type selections
        ' start at their default value.
        Me.New(key1, key2, Nothing)   ' Delegate to our overloaded constructor

    End Sub

    ''' <summary>
    ''' Creates a new instance of <see cref="SelectingEntityEventArgs(Of TKey1, TKey2, TSelection)"/>.
    ''' </summary>
    ''' <param name="key1">They primary key.</param>
    ''' <param name="key2">The secondary key.</param>
    ''' <param name="initialSelection">The initial selection.</param>
    Public Sub New(ByVal key1 As TKey1, ByVal key2 As TKey2, ByVal initialSelection As TSelection)
        ' The selection is stored by the base class before either key is assigned.
        MyBase.New(initialSelection)

        Me._Key1 = key1
        Me._Key2 = key2

    End Sub

#End Region

#Region " Public Properties "

    ''' <summary>
    ''' The primary key.
    ''' </summary>
    Public ReadOnly Property Key1() As TKey1
        Get
            Return Me._Key1
        End Get
    End Property

    ''' <summary>
    ''' The secondary key.
    ''' </summary>
    Public ReadOnly Property Key2() As TKey2
        Get
            Return Me._Key2
        End Get
    End Property

#End Region

End Class
