' Holds the state and events of a designer-generated form, based on RalvelixForm, that works on
' one IItem. The form declares no data access here; it raises events instead, and the handlers
' fill each event's argument object with the lists, lookups, default tax, new serial entries or
' lookup-code validation the form needs. Related entities are kept in fields of the matching
' types, next to a set of Boolean flags.
Imports System.Data.Linq
Imports RALVELIX.Common
Imports RALVELIX.Common.Forms
Imports RALVELIX.Data
Imports RALVELIX.Pos.Editors
Imports RALVELIX.Pos.Entities
Imports RALVELIX.Pos.Rms

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class ItemPropertiesForm
    Inherits RALVELIX.Common.Forms.RalvelixForm

    Private components As System.ComponentModel.IContainer

#Region " Fields "

    Private _AliasTabInitialized As Boolean

    ''' <summary>
    ''' Each cached field has the same interface type as the entity it holds, so selection results
    ''' can be stored here without conversion.
    ''' </summary>
    Private _CachedCategory As ICategory

    Private _CachedDepartment As IDepartment

    Private _CachedItemTax As IItemTax

    Private _CachedItemMessage As IItemMessage

    Private _CachedParentItem As IItem

    Private _CachedPrimarySupplier As ISupplier

    Private _CachedQuantityDiscount As IQuantityDiscount

    Private _CachedTagalongItem As IItem

    Private _CommissionTabInitialized As Boolean

    Private _DiscountTabInitialized As Boolean

    Private _GeneralTabIntialized As Boolean

    Private _InventoryTabIntialized As Boolean

    Private _Item As IItem

    Private _KitTabInitialized As Boolean

    Private _OptionsTabInitialized As Boolean

    Private _OriginalItemLookupCode As String

    Private _PricingTabInitialized As Boolean

    Private _RmsPictureDirectory As String

    Private _SerialTabInitialized As Boolean

    Private _SpecialTabInitialized As Boolean

    Private _SubstitutionsTabInitialized As Boolean

    Private _SuppliersTabInitialized As Boolean

    Private _UseCustomerTax As Boolean

#End Region

#Region " Events "

    Public Event ListingSchedules As EventHandler(Of LookupListEventArgs(Of ISchedule))

    ''' <summary>
    ''' This list argument takes an Integer as its first type argument, as do the item substitute
    ''' and supplier list events below.
    ''' </summary>
    Public Event ListingSerialNumbers As EventHandler(Of LookupListEventArgs(Of Integer, ISerialEntry))

    Public Event ListingItemSubstitutes As EventHandler(Of LookupListEventArgs(Of Integer, IItemSubstitution))

    Public Event ListingSuppliersForItem As EventHandler(Of LookupListEventArgs(Of Integer, ISupplierListEntry))

    Public Event RequestingDefaultItemTax As EventHandler(Of SelectingEntityEventArgs(Of IItemTax))

    ''' <summary>
    ''' Its argument type has three type parameters, with IDepartment first and ICategory second and
    ''' third, while the department lookup below has only two.
    ''' </summary>
    Public Event SelectingCategory As EventHandler(Of LookupEventArgs(Of IDepartment, ICategory, ICategory))

    Public Event SelectingDepartment As EventHandler(Of LookupEventArgs(Of IDepartment, IDepartment))

    Public Event SelectingItemMessage As EventHandler(Of LookupEventArgs(Of IItemMessage, IItemMessage))

    Public Event SelectingParentItem As EventHandler(Of LookupEventArgs(Of IItem, IItem))

    Public Event SelectingTagAlongItem As EventHandler(Of LookupEventArgs(Of IItem, IItem))

    ''' <summary>
    ''' Handlers receive a String through ValidateEntityEventArgs.
    ''' </summary>
    Public Event ValidatingUniqueLookupCode As EventHandler(Of ValidateEntityEventArgs(Of String))

    Public Event AddingSerialEntry As EventHandler(Of SelectingEntityEventArgs(Of ISerialEntry))

#End Region

End Class
