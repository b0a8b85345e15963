' Declares the designer-managed half of a customer properties form: disposal of its component
' container, the grid columns and state combo box it hosts, per-tab flags and other form state,
' and the public events it exposes. Every event uses the generic EventHandler, so each carries a
' typed argument object built from entity interfaces such as IShipTo, ICustomer and ICashier.
#Region " Namespaces "
Imports RALVELIX.Data
Imports RALVELIX.Common
#End Region
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class CustomerPropertiesForm
    Inherits RALVELIX.Common.Forms.RalvelixForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes the base class dispose run even if disposing the component
        ' container throws.
        Try
            ' Components are released only on an explicit Dispose call (disposing True), not on
            ' the finalizer path. The Nothing check covers a form whose designer code never
            ' created the container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers elsewhere in the partial class attach to these controls through
    ''' Handles clauses.
    ''' </summary>
    Friend WithEvents scmbState As RALVELIX.Common.Forms.RalvelixStateComboBox
    Friend WithEvents dgvtbcTelephone As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvtbcFaxNumber As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtvtbcTransactionDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvtbcTransactionNumber As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvtbcReferecneNumber As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvtbcItemLookupCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvtbcItemDescription As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvtbcSalePrice As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvtbcQuantity As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NameDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvtbcAddress As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvtbcPrimary As System.Windows.Forms.DataGridViewCheckBoxColumn

#Region " Fields "
    ''' <summary>
    ''' Like every Boolean field in Visual Basic, each tab flag starts as False until code assigns
    ''' it.
    ''' </summary>
    Private m_AccountInformationTabInitialized As Boolean
    Private m_AdditionalTabInitialized As Boolean
    Private m_Addresses As RalvelixBindingListView(Of RALVELIX.Pos.Entities.IShipTo)
    Private m_CustomerOptionTabInitialized As Boolean
    Private m_HeadquartersMode As Boolean
    Private m_OriginalAccountNumber As String
    Private m_PictureDirectory As String
    Private m_PreventAccountNumberEditing As Boolean
    Private m_PreventGlobalCustomerStatusEditing As Boolean
    Private m_PurchaseHistoryTabInitialized As Boolean
    Private m_ReadOnly As Boolean
    Private m_ShippingAddressesTabInitialized As Boolean
#End Region

#Region " Events "
    ''' <summary>
    ''' RaiseEvent on any of these events does nothing when no handler is attached, so any value a
    ''' handler would place in the argument object stays unset.
    ''' </summary>
    Public Event DeletingShipToAddress As EventHandler(Of ValidateEntityEventArgs(Of RALVELIX.Pos.Entities.IShipTo))
    Public Event EditingShipToAddress As EventHandler(Of EditShipToEventArgs)
    Public Event ListingCustomCaptions As EventHandler(Of LookupListEventArgs(Of RALVELIX.Pos.Entities.CustomCaptionStyle(), RALVELIX.Pos.Entities.ICustomCaption))
    Public Event ListingPurchaseHistory As EventHandler(Of LookupListEventArgs(Of Integer, CustomerPurchaseHistory))
    Public Event ResolvingPictureDirectory As EventHandler(Of SelectingEntityEventArgs(Of String))
    Public Event SelectingAccountType As EventHandler(Of SelectingEntityEventArgs(Of RALVELIX.Pos.Entities.IAccountType))
    Public Event SelectingCashier As EventHandler(Of SelectingEntityEventArgs(Of RALVELIX.Pos.Entities.ICashier))
    Public Event SelectingSalesRep As EventHandler(Of SelectingEntityEventArgs(Of RALVELIX.Pos.Entities.ISalesRep))
    ''' <summary>
    ''' This argument type takes a String type parameter as well as ICustomer, unlike the
    ''' single-parameter form used for deleting a ship-to address.
    ''' </summary>
    Public Event ValidatingCustomer As EventHandler(Of ValidateEntityEventArgs(Of String, RALVELIX.Pos.Entities.ICustomer))
#End Region

End Class
