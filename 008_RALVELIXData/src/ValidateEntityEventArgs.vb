Imports RALVELIX.Common

''' <summary>
''' Represents information useful for a given validation event.
''' </summary>
''' <typeparam name="T">The type of object being validated.</typeparam>
''' <remarks>This class provides a mechanism to cancel validation via <see cref="RalvelixCancelEventArgs.Cancel"/>, or
''' optionally provide a reason via <see cref="RalvelixCancelEventArgs.Message"/>.</remarks>
Public Class ValidateEntityEventArgs(Of T)
    Inherits RalvelixCancelEventArgs

    ''' <summary>
    ''' Read-only: handlers can cancel or set a message, but they cannot swap the entity the way
    ''' SavingEntityEventArgs allows.
    ''' </summary>
    Private ReadOnly _Entity As T

#Region " Constructors "

    ''' <summary>
    ''' Creates a new instance of <see cref="ValidateEntityEventArgs"/> with an entity to be validated.
    ''' </summary>
    ''' <param name="entity">The entity to validate.</param>
    Public Sub New(ByVal entity As T)
        MyBase.New()

        ' The null test runs only when IsReference reports a reference type. Value-type entities,
        ' including default values such as zero, are accepted as they are.
        If IsReference(entity) Then
            If (entity Is Nothing) Then ExceptionHelper.ThrowNullObjectArgumentNullException("entity", GetType(T))
        End If
        Me._Entity = entity

    End Sub

#End Region

#Region " Public Properties "

    ''' <summary>
    ''' The entity being validated.
    ''' </summary>
    Public ReadOnly Property Entity() As T
        Get
            Return Me._Entity

        End Get
    End Property

#End Region

End Class


''' <summary>
''' Represents information useful for a given validation event based on a correlation between two separate keys.
''' </summary>
''' <typeparam name="TValidationKey">The type of the validation key.</typeparam>
''' <typeparam name="TEntity">The type of object being validated.</typeparam>
Public Class ValidateEntityEventArgs(Of TValidationKey, TEntity)
    Inherits ValidateEntityEventArgs(Of TEntity)

    ''' <summary>
    ''' The key is not checked and may be Nothing.
    ''' </summary>
    Private ReadOnly _ValidationKey As TValidationKey

#Region " Constructors "

    ''' <summary>
    ''' Creates a new instance of <see cref="ValidateEntityEventArgs(Of TValidationKey, TEntity)">ValidateEntityEventArgs</see>.
    ''' </summary>
    ''' <param name="validationKey">They validation key whose correlation will be used to validate <paramref name="entity"/>.</param>
    ''' <param name="entity">The entity to validate.</param>
    Public Sub New(ByVal validationKey As TValidationKey, ByVal entity As TEntity)
        ' The base constructor performs the entity null check before the key is stored, so a
        ' Nothing entity throws whatever the key is.
        MyBase.New(entity)

        Me._ValidationKey = validationKey

    End Sub

#End Region

#Region " Public Properties "

    ''' <summary>
    ''' The validation key.
    ''' </summary>
    Public ReadOnly Property ValidationKey() As TValidationKey
        Get
            Return Me._ValidationKey
        End Get
    End Property

#End Region

End Class
