' Carries a list lookup for quantity discounts, together with the query type that says which kinds
' of discount the handler should return.
Imports RALVELIX.Data
Imports RALVELIX.PosObjects.DataAccess

Namespace Forms
Public Class QuantityDiscountListEventArgs
    Inherits LookupListEventArgs(Of QuantityDiscount)

#Region "Private Member Declarations"
    Private m_DiscountTypes As QuantityDiscountQueryType
#End Region

#Region "Constructors"
    ''' <summary>
    ''' The base class is built with its parameterless constructor, and the query type is stored
    ''' unchanged.
    ''' </summary>
    Public Sub New(ByVal discountTypes As QuantityDiscountQueryType)
        m_DiscountTypes = discountTypes
    End Sub
#End Region

#Region "Public Properties"
    Public ReadOnly Property DiscountTypes() As QuantityDiscountQueryType
        Get
            Return m_DiscountTypes
        End Get
    End Property
#End Region

End Class
End Namespace
