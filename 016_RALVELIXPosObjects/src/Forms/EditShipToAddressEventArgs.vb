' Cancelable event data for editing a customer's ship-to address. The customer is fixed when the
' object is built. The address and the SetAsPrimary choice can be changed by handlers and read
' back by whoever raised the event.
Imports System.ComponentModel
Imports RALVELIX.Common


Namespace Forms

    Public Class EditShipToAddressEventArgs
        Inherits CancelEventArgs

        Private m_Customer As Customer
        Private m_SetAsPrimary As Boolean
        Private m_ShipToAddress As ShipToAddress

        Public Sub New(ByVal customer As Customer, ByVal shipToAddress As ShipToAddress)
            ' The customer is required and is checked here; the ship-to address is not.
            If customer Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("customer", GetType(Customer))
            m_Customer = customer
            ' May be Nothing, and a handler can replace it through the ShipToAddress property.
            m_ShipToAddress = shipToAddress
        End Sub

        Public ReadOnly Property Customer() As Customer
            Get
                Return m_Customer
            End Get
        End Property

        ''' <summary>
        ''' Starts as False until a handler sets it.
        ''' </summary>
        Public Property SetAsPrimary() As Boolean
            Get
                Return m_SetAsPrimary
            End Get
            Set(ByVal value As Boolean)
                m_SetAsPrimary = value
            End Set
        End Property

        Public Property ShipToAddress() As ShipToAddress
            Get
                Return m_ShipToAddress
            End Get
            Set(ByVal value As ShipToAddress)
                m_ShipToAddress = value
            End Set
        End Property

    End Class

End Namespace
