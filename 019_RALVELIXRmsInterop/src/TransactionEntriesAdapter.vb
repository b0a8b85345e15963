' Wraps a raw transaction-entries collection object and its session so entries can be added and
' removed through typed adapters. Each shorter Add overload fills in defaults and calls the next
' longer one, ending at the nine-argument Add, which calls the raw Add and wraps the result.
' Remove passes the entry's underlying raw object to the raw Remove and turns a failing status
' into an RmsException. Every wrapped entry receives the same raw session object this collection
' was built with.
Imports System.Diagnostics.CodeAnalysis

Imports RALVELIX.Interop.RmsInterop.Transactions
Imports RALVELIX.Interop.RmsInterop.Status

''' <summary>Adapts transaction entries collection.</summary>
<SuppressMessage("Microsoft.Naming", "CA1710:IdentifiersShouldHaveCorrectSuffix", Justification:="Done to maintain overall design of this assembly.")> _
Public NotInheritable Class TransactionEntriesAdapter
	Inherits RmsCollectionAdapterBase(Of TransactionEntryAdapter)

	Friend Sub New(ByVal rawTransactionEntriesObject As Object, ByVal rawSessionObject As Object)
		MyBase.New(rawTransactionEntriesObject, rawSessionObject)
	End Sub

	Public Function Add(ByVal itemId As Integer, _
						ByVal itemLookupCode As String, _
						ByVal quantityPurchased As Double, _
						ByVal quantityOnOrder As Double) As TransactionEntryAdapter

		' Defaults to no component price (False, 0) and no Buy X Get Y override.
		Return Add(itemId, itemLookupCode, quantityPurchased, quantityOnOrder, _
			False, 0, False)
	End Function

	Public Function Add(ByVal itemId As Integer, _
						ByVal itemLookupCode As String, _
						ByVal quantityPurchased As Double, _
						ByVal quantityOnOrder As Double, _
						ByVal useComponentPrice As Boolean, _
						ByVal componentPrice As Decimal, _
						ByVal overrideBuyXGetY As Boolean) As TransactionEntryAdapter

		' An empty beforeKey is passed on when the caller gives no position key.
		Return Add(itemId, itemLookupCode, quantityPurchased, quantityOnOrder, _
			useComponentPrice, componentPrice, overrideBuyXGetY, String.Empty)
	End Function

	Public Function Add(ByVal itemId As Integer, _
						ByVal itemLookupCode As String, _
						ByVal quantityPurchased As Double, _
						ByVal quantityOnOrder As Double, _
						ByVal useComponentPrice As Boolean, _
						ByVal componentPrice As Decimal, _
						ByVal overrideBuyXGetY As Boolean, _
						ByVal beforeKey As String) As TransactionEntryAdapter

		' An empty afterKey is passed on when the caller gives no position key.
		Return Add(itemId, itemLookupCode, quantityPurchased, quantityOnOrder, _
			useComponentPrice, componentPrice, overrideBuyXGetY, beforeKey, String.Empty)
	End Function

	Public Function Add(ByVal itemId As Integer, _
						ByVal itemLookupCode As String, _
						ByVal quantityPurchased As Double, _
						ByVal quantityOnOrder As Double, _
						ByVal useComponentPrice As Boolean, _
						ByVal componentPrice As Decimal, _
						ByVal overrideBuyXGetY As Boolean, _
						ByVal beforeKey As String, _
						ByVal afterKey As String) As TransactionEntryAdapter

		' The raw Add takes overrideBuyXGetY last, after beforeKey and afterKey, so the order
		' differs from this method's parameters.
		Dim rawTransactionEntryObject As Object = RawObject.Add( _
			itemId, itemLookupCode, quantityPurchased, quantityOnOrder, _
			useComponentPrice, componentPrice, beforeKey, afterKey, overrideBuyXGetY)

		' Returns Nothing when the raw Add returns Nothing; see WrapEntryRawObject.
		Return WrapEntryRawObject(rawTransactionEntryObject)
	End Function

	<SuppressMessage("Microsoft.Design", "CA1011:ConsiderPassingBaseTypesAsParameters", Justification:="Proper type required.")> _
	Public Sub Remove(ByVal entry As TransactionEntryAdapter)
		' Removing without a cashier override is the default.
		Remove(entry, False)
	End Sub

	<SuppressMessage("Microsoft.Design", "CA1011:ConsiderPassingBaseTypesAsParameters", Justification:="Proper type required.")> _
	Public Sub Remove(ByVal entry As TransactionEntryAdapter, ByVal cashierOverride As Boolean)

		Dim status As StatusCategory = RawObject.Remove(entry.RawObject, cashierOverride)

		Select Case status
			' A Warning status counts as a successful removal, so no exception is thrown.
			Case StatusCategory.Success, StatusCategory.Warning
				'okay
			Case Else
				' The exception carries the base class's current status text along with the
				' failing status.
				Throw New RmsException(CurrentStatusText, status)

		End Select
	End Sub

	Protected Overrides Function WrapEntryRawObject(ByVal rawObject As Object) As TransactionEntryAdapter
		If rawObject Is Nothing Then
			Return Nothing
		Else
			' Each new adapter shares this collection's session object.
			Return New TransactionEntryAdapter(rawObject, RawSessionObject)
		End If
	End Function

End Class
