Namespace [ReadOnly]

    ''' <summary>
    ''' Immutable item summary: the public constructor fixes twelve values and the properties read
    ''' them back. Two computed properties derive a short type code and the quantity not yet
    ''' committed. Id is the base class's identity, and ReadOnlyItemComparer sorts by several of
    ''' these properties, including both computed ones.
    ''' </summary>
    <Serializable()> _
    Public Class ReadOnlyItem
        Inherits RALVELIX.Data.ReadOnlyBusinessObjectBase(Of ReadOnlyItem)

#Region " Fields "

        Private m_Cost As Decimal
        Private m_Description As String
        Private m_Id As Integer
        Private m_Inactive As Boolean
        Private m_ItemLookupCode As String
        Private m_ItemType As ItemType
        Private m_Price As Decimal
        ''' <summary>
        ''' Quantities are Double, so fractional amounts such as 2.5 are kept; prices and cost are
        ''' Decimal.
        ''' </summary>
        Private m_Quantity As Double
        Private m_QuantityCommitted As Double
        Private m_QuantityDiscountId As Integer
        Private m_SalePrice As Decimal
        Private m_SaleScheduleId As Integer

#End Region

#Region " Constructors "

        ''' <summary>
        ''' Stored as given with no checks: prices, cost and quantities may be negative, and
        ''' QuantityCommitted may exceed Quantity.
        ''' </summary>
        Public Sub New(ByVal cost As Decimal, _
                       ByVal description As String, _
                       ByVal id As Integer, _
                       ByVal inactive As Boolean, _
                       ByVal itemLookupCode As String, _
                       ByVal itemType As ItemType, _
                       ByVal price As Decimal, _
                       ByVal quantity As Double, _
                       ByVal quantityCommitted As Double, _
                       ByVal quantityDiscountId As Integer, _
                       ByVal salePrice As Decimal, _
                       ByVal saleScheduleId As Integer)
            m_Cost = cost
            m_Description = description
            m_Id = id
            m_Inactive = inactive
            m_ItemLookupCode = itemLookupCode
            m_ItemType = itemType
            m_Price = price
            m_QuantityCommitted = quantityCommitted
            m_Quantity = quantity
            m_QuantityDiscountId = quantityDiscountId
            m_SalePrice = salePrice
            m_SaleScheduleId = saleScheduleId
        End Sub

#End Region

#Region " Methods "

        ''' <summary>
        ''' Identity uses Id only, not ItemLookupCode.
        ''' </summary>
        Public Overrides Function GetIdValue() As Integer
            Return Id
        End Function

#End Region

#Region " Properties "

        Public ReadOnly Property Cost() As Decimal
            Get
                Return m_Cost
            End Get
        End Property

        Public ReadOnly Property Description() As String
            Get
                Return m_Description
            End Get
        End Property

        Public ReadOnly Property Id() As Integer
            Get
                Return m_Id
            End Get
        End Property

        ''' <summary>
        ''' The class itself does not filter or reject items marked inactive.
        ''' </summary>
        Public ReadOnly Property Inactive() As Boolean
            Get
                Return m_Inactive
            End Get
        End Property

        Public ReadOnly Property ItemLookupCode() As String
            Get
                Return m_ItemLookupCode
            End Get
        End Property

        Public ReadOnly Property ItemType() As ItemType
            Get
                Return m_ItemType
            End Get
        End Property

        ''' <summary>
        ''' Maps each listed ItemType to a code of one to three characters and any other value to an
        ''' empty string. The comparer sorts these codes as text, so the order is "", "A", "G", "K",
        ''' "LM", "M", "NI", "S/N", "V", "W", whatever the underlying enum values are.
        ''' </summary>
        Public ReadOnly Property ItemTypeText() As String
            Get
                Select Case Me.ItemType
                    ' Assembly is bracketed because it is a Visual Basic keyword.
                    Case RALVELIX.PosObjects.ItemType.[Assembly]
                        Return "A"
                    Case RALVELIX.PosObjects.ItemType.Gasoline
                        Return "G"
                    Case RALVELIX.PosObjects.ItemType.Kit
                        Return "K"
                    Case RALVELIX.PosObjects.ItemType.LotMatrix
                        Return "LM"
                    Case RALVELIX.PosObjects.ItemType.Matrix
                        Return "M"
                    Case RALVELIX.PosObjects.ItemType.NonInventory
                        Return "NI"
                    Case RALVELIX.PosObjects.ItemType.Serialized
                        Return "S/N"
                    Case RALVELIX.PosObjects.ItemType.Voucher
                        Return "V"
                    Case RALVELIX.PosObjects.ItemType.Weighed
                        Return "W"
                    Case Else
                        Return String.Empty
                End Select
            End Get
        End Property

        Public ReadOnly Property Price() As Decimal
            Get
                Return m_Price
            End Get
        End Property

        Public ReadOnly Property Quantity() As Double
            Get
                Return m_Quantity
            End Get
        End Property

        ''' <summary>
        ''' Computed on every read: 10 on hand with 3.5 committed gives 6.5, and 2 with 5 committed
        ''' gives -3, since nothing clamps the result at zero. Because the values are Double,
        ''' results can carry binary rounding: 0.3 minus 0.1 gives 0.19999999999999998.
        ''' </summary>
        Public ReadOnly Property QuantityAvailable() As Double
            Get
                Return Quantity - QuantityCommitted
            End Get
        End Property

        Public ReadOnly Property QuantityCommitted() As Double
            Get
                Return m_QuantityCommitted
            End Get
        End Property

        Public ReadOnly Property QuantityDiscountId() As Integer
            Get
                Return m_QuantityDiscountId
            End Get
        End Property

        ''' <summary>
        ''' Stored separately from Price; nothing here chooses between the two or checks
        ''' SaleScheduleId.
        ''' </summary>
        Public ReadOnly Property SalePrice() As Decimal
            Get
                Return m_SalePrice
            End Get
        End Property

        Public ReadOnly Property SaleScheduleId() As Integer
            Get
                Return m_SaleScheduleId
            End Get
        End Property

#End Region

    End Class

End Namespace
