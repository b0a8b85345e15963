Imports RALVELIX.Common.Forms

Namespace Forms

    Partial Public Class ItemPropertiesForm
        Inherits BindableFormInternal
        Friend WithEvents bsItem As BindingSource
        Friend WithEvents bsSuppliers As BindingSource
        Friend WithEvents bsAliases As BindingSource
        Friend WithEvents bsSubstitutes As BindingSource
        Friend WithEvents ofdPicture As System.Windows.Forms.OpenFileDialog
        Friend WithEvents bsMixAndMatchDiscounts As System.Windows.Forms.BindingSource
        Friend WithEvents bsBuyXGetYDiscounts As System.Windows.Forms.BindingSource
        Friend WithEvents bsCustomQuantityDiscount As System.Windows.Forms.BindingSource
        Friend WithEvents bsSerialNumbers As System.Windows.Forms.BindingSource
        Protected Friend WithEvents lblGeneralProfitMargin As System.Windows.Forms.Label
        Protected Friend WithEvents lblGeneralCost As System.Windows.Forms.Label
        Protected Friend WithEvents lblGeneralPrice As System.Windows.Forms.Label
        Protected Friend WithEvents lblCategory As System.Windows.Forms.Label
        Protected Friend WithEvents lblDepartment As System.Windows.Forms.Label
        Protected Friend WithEvents lblMemberOf As System.Windows.Forms.Label
        Protected Friend WithEvents lblItemType As System.Windows.Forms.Label
        Protected Friend WithEvents lblBarcode As System.Windows.Forms.Label
        Protected Friend WithEvents lblExtendedDescription As System.Windows.Forms.Label
        Protected Friend WithEvents lblDescription As System.Windows.Forms.Label
        Protected Friend WithEvents lblItemLookupCode As System.Windows.Forms.Label
        Protected Friend WithEvents grpCurrent As System.Windows.Forms.GroupBox
        Protected Friend WithEvents pnlInventorySeperator As System.Windows.Forms.Panel
        Protected Friend WithEvents pnlSeperator As System.Windows.Forms.Panel
        Protected Friend WithEvents btnViewOffline As System.Windows.Forms.Button
        Protected Friend WithEvents txtUnitOfMeasure As System.Windows.Forms.TextBox
        Protected Friend WithEvents txtAvailable As System.Windows.Forms.TextBox
        Protected Friend WithEvents txtQuantityAvailable As System.Windows.Forms.TextBox
        Protected Friend WithEvents lblOffline As System.Windows.Forms.Label
        Protected Friend WithEvents txtQuantityOffline As System.Windows.Forms.TextBox
        Protected Friend WithEvents lblQuantityOffline As System.Windows.Forms.Label
        Protected Friend WithEvents lblUnitOfMeasure As System.Windows.Forms.Label
        Protected Friend WithEvents lblQuantityTrasferOut As System.Windows.Forms.Label
        Protected Friend WithEvents lblQuantityOnOrder As System.Windows.Forms.Label
        Protected Friend WithEvents lblQuantityAvailable As System.Windows.Forms.Label
        Protected Friend WithEvents lblQuantityCommitted As System.Windows.Forms.Label
        Protected Friend WithEvents lblQuantityOnHand As System.Windows.Forms.Label
        Protected Friend WithEvents lblKitsToBeBuilt As System.Windows.Forms.Label
        Protected Friend WithEvents grpBlockSales As System.Windows.Forms.GroupBox
        Protected Friend WithEvents grpItemOptions As System.Windows.Forms.GroupBox
        Protected Friend WithEvents chkDoNotOrder As System.Windows.Forms.CheckBox
        Protected Friend WithEvents chkWebItem As System.Windows.Forms.CheckBox
        Protected Friend WithEvents chkItemNotDiscountable As System.Windows.Forms.CheckBox
        Protected Friend WithEvents chkQuantityEntryNotAllowed As System.Windows.Forms.CheckBox
        Protected Friend WithEvents chkAcceptFoodStamps As System.Windows.Forms.CheckBox
        Protected Friend WithEvents chkEnterPriceAtPos As System.Windows.Forms.CheckBox
        Protected Friend WithEvents grpReorder As System.Windows.Forms.GroupBox
        Protected Friend WithEvents lblReorderPoint As System.Windows.Forms.Label
        Protected Friend WithEvents lblRestockLevel As System.Windows.Forms.Label
        Protected Friend WithEvents grpHistory As System.Windows.Forms.GroupBox
        Protected Friend WithEvents lblReplacementCost As System.Windows.Forms.Label
        Protected Friend WithEvents atbLastCost As RALVELIX.Common.Forms.RalvelixTextBox
        Protected Friend WithEvents lblLastCost As System.Windows.Forms.Label
        Protected Friend WithEvents txtLastSold As System.Windows.Forms.TextBox
        Protected Friend WithEvents lblLastSold As System.Windows.Forms.Label
        Protected Friend WithEvents txtLastOrdered As System.Windows.Forms.TextBox
        Protected Friend WithEvents lblLastOrdered As System.Windows.Forms.Label
        Protected Friend WithEvents txtLastReceived As System.Windows.Forms.TextBox
        Protected Friend WithEvents lblLastReceived As System.Windows.Forms.Label
        Protected Friend WithEvents txtDateCreated As System.Windows.Forms.TextBox
        Protected Friend WithEvents lblDateCreated As System.Windows.Forms.Label
        Protected Friend WithEvents atbReplacementCost As RALVELIX.Common.Forms.RalvelixTextBox
        Protected Friend WithEvents grpBuydownPricing As System.Windows.Forms.GroupBox
        Protected Friend WithEvents lblBuydownQuantity As System.Windows.Forms.Label
        Protected Friend WithEvents lblBuydownPrice As System.Windows.Forms.Label
        Protected Friend WithEvents grpPricing As System.Windows.Forms.GroupBox
        Protected Friend WithEvents lblMsrp As System.Windows.Forms.Label
        Protected Friend WithEvents lblPriceLevelC As System.Windows.Forms.Label
        Protected Friend WithEvents lblPriceLevelB As System.Windows.Forms.Label
        Protected Friend WithEvents lblPriceLevelA As System.Windows.Forms.Label
        Protected Friend WithEvents lblProfitMargin As System.Windows.Forms.Label
    End Class
End Namespace
