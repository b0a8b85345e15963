Imports RALVELIX.Common.Extensions

''' <summary>
''' Represents the state of, and reason for the saving of, an entity.
''' </summary>
''' <typeparam name="T">The type of entity being saved.</typeparam>
''' <remarks>This class provides a mechanism to cancel additions or updates via <see cref="RalvelixCancelEventArgs.Cancel"/>, or
''' optionally provide a reason via <see cref="RalvelixCancelEventArgs.Message"/>.</remarks>
Public Class SavingEntityEventArgs(Of T)
    Inherits RalvelixCancelEventArgs

    ''' <summary>
    ''' Holds the entity given at construction, or the type's default value (Nothing or zero) when
    ''' the parameterless constructor is used. Handlers may replace it through Entity.
    ''' </summary>
    Private _Entity As T

#Region " Constructors "

    ''' <summary>
    ''' Creates a new instance of <see cref="SavingEntityEventArgs"/> with no specific reason for cancellation.
    ''' </summary>
    Public Sub New()
        Me.New(Nothing)   ' Simply delegate to our parameterized constructor with a default/unused value.
    End Sub

    ''' <summary>
    ''' Creates a new instance of <see cref="SavingEntityEventArgs"/> with an entity representing the state of the object.
    ''' </summary>
    ''' <param name="entity">The entity whose state is being saved.</param>
    Public Sub New(ByVal entity As T)
        ' No null check is made here, unlike ValidateEntityEventArgs, so a Nothing entity is
        ' accepted.
        Me._Entity = entity

    End Sub

#End Region

#Region " Public Properties "

    ''' <summary>
    ''' The entity whose state is being saved.
    ''' </summary>
    Public Property Entity() As T
        Get
            Return Me._Entity
        End Get
        Set(ByVal value As T)
            Me._Entity = value
        End Set
    End Property

#End Region

End Class
