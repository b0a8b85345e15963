Imports System.ComponentModel
Imports System.Diagnostics.CodeAnalysis
Imports RALVELIX.Common
Imports RALVELIX.Data

Namespace Forms
<SuppressMessage("Microsoft.Performance", "CA1812:AvoidUninstantiatedInternalClasses", Justification:="This class will be used.")> _
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ItemPropertiesForm
    Inherits Common.Forms.BindableFormInternal

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents chkTaxable As System.Windows.Forms.CheckBox
    Friend WithEvents tcMain As Common.Forms.RalvelixTabControl
    Friend WithEvents dgbtbcQuantity As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvtbcUnitPrice As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvtbcLevelA As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvtbcLevelB As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvtbcLevelC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lblItemTax As Label
    Friend WithEvents grpCommissionSchedule As System.Windows.Forms.GroupBox
    Friend WithEvents dgvtbcSoldTo As DataGridViewTextBoxColumn
    Friend WithEvents txtTransferOut As TextBox
    Friend WithEvents txtOnOrder As TextBox
    Friend WithEvents dgvtbcSubstitutesItemLookupCode As DataGridViewTextBoxColumn
    Friend WithEvents dgvtbcSubstitutesItemDescription As DataGridViewTextBoxColumn
    Friend WithEvents dgvtbcSubstitutesItemPrice As DataGridViewTextBoxColumn
    Friend WithEvents dgvtbcAlias As DataGridViewTextBoxColumn
    Friend WithEvents dgvtbcSerialNumber1 As DataGridViewTextBoxColumn
    Friend WithEvents dgvtbcSerialNumber2 As DataGridViewTextBoxColumn
    Friend WithEvents dgvtbcSerialNumber3 As DataGridViewTextBoxColumn
    Friend WithEvents dgvtbcStatus As DataGridViewTextBoxColumn
    Friend WithEvents dgvtbcKitItemLookupCode As DataGridViewTextBoxColumn
    Friend WithEvents dgvtbcKitItemDescription As DataGridViewTextBoxColumn
    Friend WithEvents dtvtbcKitPrice As DataGridViewTextBoxColumn
    Friend WithEvents dgvtbcKitQuantity As DataGridViewTextBoxColumn
    Friend WithEvents dgvcbcPrimarySupplier As DataGridViewCheckBoxColumn
    Friend WithEvents dgvtbcSupplierName As DataGridViewTextBoxColumn
    Friend WithEvents dgvtbcReorderNumber As DataGridViewTextBoxColumn
    Friend WithEvents dgvtbcMinOrder As DataGridViewTextBoxColumn
    Friend WithEvents dgvtbcMPQ As DataGridViewTextBoxColumn
    Friend WithEvents dgvtbcCost As DataGridViewTextBoxColumn

#Region " Data Members "

    ''' <summary>
    ''' This field holds Nothing until it is assigned, so any reader must handle Nothing.
    ''' </summary>
    Private m_CustomQuantityDiscount As QuantityDiscount
    ''' <summary>
    ''' Each tab has its own flag, and every flag below starts as False. A new form instance begins
    ''' with none of them set, and setting one leaves the rest unchanged.
    ''' </summary>
    Private m_GeneralTabIntialized As Boolean
    Private m_SuppliersTabInitialized As Boolean
    ''' <summary>
    ''' The supplier collection holds Nothing until it is assigned. The same is true of
    ''' m_Substitutes.
    ''' </summary>
    Private m_SupplierList As BusinessObjectCollection(Of SupplierListItem)
    Private m_PricingTabInitialized As Boolean
    Private m_DiscountTabInitialized As Boolean
    Private m_CommissionTabInitialized As Boolean
    Private m_SubstitutionsTabInitialized As Boolean
    Private m_Substitutes As BusinessObjectCollection(Of ItemSubstitution)
    Private m_SpecialTabInitialized As Boolean
    Private m_SerialTabInitialized As Boolean
    Private m_KitTabInitialized As Boolean
    Private m_OptionsTabInitialized As Boolean
    ''' <summary>
    ''' This field is Nothing until it is assigned. VB's = operator treats Nothing and an empty
    ''' string as equal, but String.Equals does not, so the comparison used decides the result here.
    ''' </summary>
    Private m_OriginalItemLookupCode As String
    ''' <summary>
    ''' This flag defaults to False.
    ''' </summary>
    Private m_UseCustomerTax As Boolean
#End Region

#Region " Events "
    ''' <summary>
    ''' These events are how the form reaches its caller. A RaiseEvent with no subscriber does
    ''' nothing and throws nothing, so the form gets no answer unless the caller has attached a
    ''' handler.
    ''' </summary>
    <Description("Called when requesting that the caller add an alias for this item"), Category("Misc")> _
    Public Event AddingAlias As EventHandler(Of LookupEventArgs(Of String))
    <Description("Called when requesting that the caller add a substitutions for this item"), Category("Misc")> _
    Public Event AddingSubstitution As EventHandler(Of LookupEventArgs(Of Item))
    <Description("Called when requesting that the caller add an supplier to be used for this item"), Category("Misc")> _
    Public Event AddingSupplier As EventHandler(Of LookupEventArgs(Of Supplier))
    ''' <summary>
    ''' The three deleting events carry ValidationEventArgs, unlike the LookupEventArgs used by the
    ''' adding events. Each is typed to a single element type: ItemAlias, Item or SupplierListItem.
    ''' </summary>
    <Description("Called when the user is sure that she wants to delete an alias from the given item. The supplied argument will either be an array of item aliases or one single alias to be deleted."), _
    Category("Behavior")> Public Event DeletingAlias As EventHandler(Of ValidationEventArgs(Of ItemAlias))
    <Description("Called when the user is sure that she wants to delete an substitution from the given item. The supplied argument will either be an array of item substitutions or one single substitution to be deleted."), _
    Category("Behavior")> Public Event DeletingSubstitution As EventHandler(Of ValidationEventArgs(Of Item))
    <Description("Called when the user is sure that she wants to delete an supplier from the given item. The supplied argument will either be an array of item substitutions or one single substitutionto be deleted."), _
    Category("Behavior")> Public Event DeletingSupplier As EventHandler(Of ValidationEventArgs(Of SupplierListItem))
    <Description("Called whenever this form needs the custom caption information for the selected category"), Category("Behavior")> _
    Public Event ListingCustomCaptions As EventHandler(Of CustomCaptionLookupEventArgs)
    <Description("Called whenever a routine needs the entire list of possible tax rates that could be assigned to this item"), Category("Behavior")> _
    Public Event ListingItemTaxes As EventHandler(Of LookupListEventArgs(Of ItemTax))
    <Description("Called whenever this form needs the complete listing of quantity discounts"), Category("Behavior")> _
    Public Event ListingQuantityDiscounts As EventHandler(Of QuantityDiscountListEventArgs)
    <Description("Called whenever the title of a scheduke is needed"), Category("Misc")> _
    Public Event ListingSchedules As EventHandler(Of LookupListEventArgs(Of Schedule))
    ''' <summary>
    ''' The listing events keyed by id take an Integer id and ask for a list back. The events in
    ''' LookupListEventArgs form carry no id.
    ''' </summary>
    <Description("Called when a collection of serial numbers for the given item is needed"), Category("Misc")> _
    Public Event ListingSerialNumbers As EventHandler(Of LookupListByIdEventArgs(Of Integer, SerialEntry))
    <Description("Called when a collection of item substitutions for the given item is needed"), Category("Misc")> _
    Public Event ListingItemSubstitutes As EventHandler(Of LookupListByIdEventArgs(Of Integer, ItemSubstitution))
    <Description("Called when the all the suppliers for a given item needs to be listed"), Category("Misc")> _
    Public Event ListingSuppliersForItem As EventHandler(Of LookupListByIdEventArgs(Of Integer, SupplierListItem))
    <Description("Called when this form needs the system default item tax"), Category("Behavior")> _
    Public Event RequestingDefaultItemTax As EventHandler(Of LookupEventArgs(Of ItemTax))
    ''' <summary>
    ''' Every resolving event takes an Integer id and asks for one object of the named type back.
    ''' </summary>
    <Description("Called whenever a routine needs to resolve a Category whose ID is the given value"), Category("Behavior")> _
    Public Event ResolvingCategory As EventHandler(Of LookupByIdEventArgs(Of Integer, Category))
    <Description("Called whenever a routine needs to resolve a department whose ID is the given value"), Category("Behavior")> _
    Public Event ResolvingDepartment As EventHandler(Of LookupByIdEventArgs(Of Integer, Department))
    <Description("Called when the supplied id needs to be resolved into the actual item"), Category("Behavior")> _
    Public Event ResolvingItem As EventHandler(Of LookupByIdEventArgs(Of Integer, Item))
    <Description("Called whenever a routine needs to resolve a item message whose ID is the given value"), Category("Behavior")> _
    Public Event ResolvingItemMessage As EventHandler(Of LookupByIdEventArgs(Of Integer, ItemMessage))
    <Description("Called when the supplied id needs to be resolved into the actual item tax"), Category("Behavior")> _
    Public Event ResolvingItemTax As EventHandler(Of LookupByIdEventArgs(Of Integer, ItemTax))
    <Description("Called whenever a routine needs to resolve a Category whose id is the given value"), Category("Behavior")> _
    Public Event ResolvingQuantityDiscount As EventHandler(Of LookupByIdEventArgs(Of Integer, QuantityDiscount))
    <Description("Called when a supplier item needs to be resolved given its id"), Category("Behavior")> _
    Public Event ResolvingSupplier As EventHandler(Of LookupByIdEventArgs(Of Integer, Supplier))
    ''' <summary>
    ''' The edited item is handed to the caller here, and so are the custom quantity discount, the
    ''' substitutes and the supplier list in the events below. With no subscriber the edit goes
    ''' nowhere.
    ''' </summary>
    <Description("Called when the item and its related properties need to be saved after an edit or insertion"), Category("Behavior")> _
    Public Event SavingItem As EventHandler(Of SavingEventArgs(Of Item))
    <Description("Called when the custom quantity discounts are to be saved"), Category("Behavior")> _
    Public Event SavingQuantityDiscount As EventHandler(Of SavingEventArgs(Of QuantityDiscount))
    <Description("Called when the substitute items need to be saved for this item"), Category("Behavior")> _
    Public Event SavingSubstitueItems As EventHandler(Of SavingItemSubstitutionsEventArgs)
    <Description("Called when the suppliers are to be saved for this item"), Category("Behavior")> _
    Public Event SavingSupplierList As EventHandler(Of SavingSupplierItemEventArgs)
    <Description("Called when a user wants to select a new category for this item."), Category("Action")> _
    Public Event SelectingCategory As EventHandler(Of LookupChildItemGroupEventArgs)
    <Description("Called when a user wants to select a new category for this item."), Category("Action")> _
    Public Event SelectingDepartment As EventHandler(Of LookupItemGroupEventArgs)
    <Description("Called when a user wants to select a new category for this item."), Category("Action")> _
    Public Event SelectingItemMessage As EventHandler(Of LookupEventArgs(Of ItemMessage))
    <Description("Called when a user wants to select a parent item for this item."), Category("Action")> _
    Public Event SelectingParentItem As EventHandler(Of LookupEventArgs(Of Item))
    <Description("Called when a user wants to select a tag-along item for this item."), Category("Action")> _
    Public Event SelectingTagAlongItem As EventHandler(Of LookupEventArgs(Of Item))
    ''' <summary>
    ''' The candidate lookup code is passed as a plain String. With no handler attached, no
    ''' uniqueness check runs at all.
    ''' </summary>
    <Description("Called when an item's lookup code is to be validated for uniqueness"), Category("Behavior")> _
    Public Event ValidatingUniqueLookupCode As EventHandler(Of ValidationEventArgs(Of String))
#End Region

#Region " Properties "
    ''' <summary>
    ''' The item being edited; setting it binds the form to the item.
    ''' </summary>
    Public Property Item() As Item
        Get
            Return DirectCast(Me.DataSource, Item)
        End Get
        Set(ByVal value As Item)
            If value Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("value", GetType(Item))
            Me.DataSource = value
        End Set
    End Property

    ''' <summary>
    ''' The folder the item pictures are read from and browsed in.
    ''' </summary>
    Public Property PictureDirectory() As String

    Protected Overrides ReadOnly Property ParentBindingSource() As System.Windows.Forms.BindingSource
        Get
            Return bsItem
        End Get
    End Property
#End Region

    ''' <summary>
    ''' One row of the custom quantity discount price table: a quantity and its price at each level.
    ''' </summary>
    Public Class QuantityDiscountPriceTableEntry
        Public Property Quantity() As Double
        Public Property Price() As Decimal
        Public Property PriceA() As Decimal
        Public Property PriceB() As Decimal
        Public Property PriceC() As Decimal
    End Class
End Class
End Namespace
