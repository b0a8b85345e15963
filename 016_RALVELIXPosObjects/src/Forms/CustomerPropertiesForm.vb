' Declares the designer half of a customer properties form built on BindableFormInternal: the
' component container, a state combo box and the grid columns for two grids, plus private flags
' and values kept while the form is open. Public events typed over Customer, ShipToAddress,
' AccountType, Cashier, SalesRep and purchase history let handlers take part in lookups,
' selection, validation and saving. Dispose frees the component container before handing off to
' the base form.
Imports RALVELIX.Common
Imports RALVELIX.Common.Forms
Imports RALVELIX.Data

Imports System.ComponentModel

Namespace Forms
    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
    Partial Public Class CustomerPropertiesForm
        Inherits RALVELIX.Common.Forms.BindableFormInternal

        'Required by the Windows Form Designer
        Private components As System.ComponentModel.IContainer

        Friend WithEvents StateComboBox1 As RALVELIX.Common.Forms.StateComboBox
        ''' <summary>
        ''' These five columns (name, address, telephone, fax number and a primary check box) make
        ''' up the ship-to address grid's layout.
        ''' </summary>
        Friend WithEvents dgvtbcName As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents dgvtbcAddress As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents dgvtbcTelephone As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents dgvtbcFaxNumber As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents dgvtbcPrimary As System.Windows.Forms.DataGridViewCheckBoxColumn
        ''' <summary>
        ''' These seven columns form the purchase history grid, one row per item: transaction date
        ''' and number, reference number, item lookup code, description, sale price and quantity.
        ''' </summary>
        Friend WithEvents dtvtbcTransactionDate As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents dgvtbcTransactionNumber As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents dgvtbcReferecneNumber As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents dgvtbcItemLookupCode As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents dgvtbcItemDescription As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents dgvtbcSalePrice As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents dgvtbcQuantity As System.Windows.Forms.DataGridViewTextBoxColumn

#Region " Private Member Declarations "
        ''' <summary>
        ''' Visual Basic starts each of these Boolean flags as False and each String as Nothing
        ''' until code assigns them.
        ''' </summary>
        Private m_AccountInformationTabInitialized As Boolean
        Private m_AdditionalTabInitialized As Boolean
        Private m_CustomerOptionTabInitialized As Boolean
        Private m_HeadquartersMode As Boolean
        Private m_InitialPage As CustomerPropertiesFormPage
        Private m_OriginalAccountNumber As String
        Private m_PictureDirectory As String
        Private m_PurchaseHistoryTabInitialized As Boolean
        Private m_ReadOnly As Boolean
        Private m_ShippingAddressesTabInitialized As Boolean
#End Region

#Region " Event Declarations "

        ''' <summary>
        ''' Each event uses EventHandler(Of T), so a handler gets the sender plus a typed argument
        ''' object it can read or fill in.
        ''' </summary>
        Public Event AddingFirstShipToAddress As EventHandler(Of EditShipToAddressEventArgs)
        Public Event DeletingShipToAddress As EventHandler(Of ValidationEventArgs(Of ShipToAddress))
        Public Event EditingShipToAddress As EventHandler(Of EditShipToAddressEventArgs)
        Public Event ListingCustomCaptions As EventHandler(Of CustomCaptionLookupEventArgs)
        Public Event ListingPurchaseHistory As EventHandler(Of LookupListByIdEventArgs(Of Integer, CustomerPurchaseHistory))
        Public Event ResolvingAccountType As EventHandler(Of LookupByIdEventArgs(Of Integer, AccountType))
        Public Event ResolvingCashier As EventHandler(Of LookupByIdEventArgs(Of Integer, Cashier))
        Public Event ResolvingSalesRep As EventHandler(Of LookupByIdEventArgs(Of Integer, SalesRep))
        Public Event SavingCustomer As EventHandler(Of SavingEventArgs(Of Customer))
        Public Event SelectingAccountType As EventHandler(Of LookupEventArgs(Of AccountType))
        Public Event SelectingCashier As EventHandler(Of LookupEventArgs(Of Cashier))
        Public Event SelectingSalesRep As EventHandler(Of LookupEventArgs(Of SalesRep))
        Public Event ValidatingCustomer As EventHandler(Of CustomerValidationEventArgs)

#End Region

#Region " Protected Method Overrides "

        ''' <summary>
        ''' Removes the component container.
        ''' </summary>
        ''' <param name="disposing">Boolean to determine disposing status.</param>
        ''' <remarks>
        ''' Released unused resources.
        ''' </remarks>
        <System.Diagnostics.DebuggerNonUserCode()>
        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            Try
                ' AndAlso skips the call when components is Nothing, which happens if the designer
                ' never created the container; managed cleanup runs only when disposing is True.
                If disposing AndAlso components IsNot Nothing Then components.Dispose()
            Finally
                ' Placing this in Finally makes the base form release its resources even if
                ' disposing the components throws.
                MyBase.Dispose(disposing)
            End Try
        End Sub

#End Region

    End Class

End Namespace
