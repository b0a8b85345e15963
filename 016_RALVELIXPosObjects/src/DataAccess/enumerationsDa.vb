Namespace DataAccess
    ''' <summary>
    ''' Members have no explicit values, so they number 0 to 7 in declaration order; inserting or
    ''' reordering members changes the number each name maps to.
    ''' </summary>
    Public Enum CustomButtonStyle

        ''' <summary>
        ''' As the zero member, Disabled is also the value of an unassigned CustomButtonStyle
        ''' variable.
        ''' </summary>
        Disabled
        ExternalProgram
        ExternalProgramWait
        HtmlWindow
        InternalCommand
        InternalHtmlWindow
        ComObjectNoParameter
        ComObjectSessionObject

    End Enum

    ''' <summary>
    ''' Each basic member is a distinct power of two (1, 2, 4, 8, 16, 32), so any set of order types
    ''' fits in one value and is tested by masking with And.
    ''' </summary>
    <Flags()> _
    Public Enum PurchaseOrderTypes

        None = 0

        LocalPurchaseOrder = 2 ^ 0
        HQPurchaseOrder = 2 ^ 1
        LocalTransferIn = 2 ^ 2
        LocalTransferOut = 2 ^ 3
        HQTransferIn = 2 ^ 4
        HQTransferOut = 2 ^ 5

        ''' <summary>
        ''' Composite masks: PurchaseOrders = 3, TransferIns = 20, TransferOuts = 40, Transfers =
        ''' 60, All = 63.
        ''' </summary>
        PurchaseOrders = HQPurchaseOrder Or LocalPurchaseOrder
        TransferIns = HQTransferIn Or LocalTransferIn
        TransferOuts = LocalTransferOut Or HQTransferOut
        Transfers = TransferIns Or TransferOuts
        All = PurchaseOrders Or Transfers

    End Enum

    <Flags()> _
    Public Enum QuantityDiscountQueryType

        None = 0

        ''' <summary>
        ''' Bits run from 1 to 16; for example, ItemDefined Or BuyXGetY gives 1 Or 20 = 21, and 21
        ''' And MixAndMatch is 0.
        ''' </summary>
        ItemDefined = 2 ^ 0
        MixAndMatchUnitPrice = 2 ^ 1
        BuyXGetYUnitPrice = 2 ^ 2
        MixAndMatchPercentOff = 2 ^ 3
        BuyXGetYPercentOff = 2 ^ 4

        ''' <summary>
        ''' BuyXGetY = 4 Or 16 = 20 and MixAndMatch = 2 Or 8 = 10; ItemDefined belongs to neither
        ''' group.
        ''' </summary>
        BuyXGetY = BuyXGetYUnitPrice Or BuyXGetYPercentOff
        MixAndMatch = MixAndMatchUnitPrice Or MixAndMatchPercentOff

    End Enum


End Namespace
