Imports RALVELIX.Data
Imports RALVELIX.Common

''' <summary>
''' Provides data for CustomerEditor.EditingShipTo events.
''' </summary>
Public Class EditShipToEventArgs
    Inherits RalvelixCancelEventArgs

#Region " Constructors "

    ''' <summary>
    ''' No ShipTo is given and SetAsPrimary defaults to False.
    ''' </summary>
    Public Sub New(ByVal customer As Pos.Entities.ICustomer)
        Me.New(customer, Nothing)
    End Sub

    Public Sub New(ByVal customer As Pos.Entities.ICustomer, ByVal shipTo As Pos.Entities.IShipTo)
        Me.New(customer, shipTo, False)
    End Sub

    Public Sub New(ByVal customer As Pos.Entities.ICustomer, ByVal shipTo As Pos.Entities.IShipTo, ByVal setAsPrimary As Boolean)
        ' A Customer is required; shipTo may be Nothing.
        If customer Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("customer", GetType(Pos.Entities.ICustomer))
        _Customer = customer
        _SetAsPrimary = setAsPrimary
        _ShipTo = shipTo
    End Sub

#End Region

#Region " Properties & Members "
    ''' <summary>
    ''' Fixed for the lifetime of the event; handlers can change ShipTo and SetAsPrimary but not
    ''' the customer.
    ''' </summary>
    Private ReadOnly _Customer As Pos.Entities.ICustomer
    ''' <summary>
    ''' Gets a reference to the Customer entity to which a ShipTo entity is being created or edited.
    ''' </summary>
    Public ReadOnly Property Customer() As Pos.Entities.ICustomer
        Get
            Return _Customer
        End Get
    End Property

    Private _SetAsPrimary As Boolean
    ''' <summary>
    ''' Gets or sets a value indicating whether a change should be made such that the edited ShipTo entity
    ''' represents the ShipTo entity for the Customer entity to which a ShipTo entity is being created or edited. 
    ''' </summary>
    Public Property SetAsPrimary() As Boolean
        Get
            Return _SetAsPrimary
        End Get
        Set(ByVal Value As Boolean)
            _SetAsPrimary = Value
        End Set
    End Property

    Private _ShipTo As Pos.Entities.IShipTo
    ''' <summary>
    ''' Gets/sets the ShipTo entity being created or edited. If the ShipTo property is set to Nothing at any point,
    ''' the added/edited ShipTo is not added to the customer's ShipToAddresses collection.
    ''' </summary>
    Public Property ShipTo() As Pos.Entities.IShipTo
        Get
            Return _ShipTo
        End Get
        Set(ByVal Value As Pos.Entities.IShipTo)
            _ShipTo = Value
        End Set
    End Property

#End Region


End Class
