Imports System
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Diagnostics.CodeAnalysis

Namespace RALVELIX.Data
	''' <summary>
	''' Provides a set of convenience items that make working with IBindingListView easier.
	''' </summary>
	<SuppressMessage("Microsoft.Naming", "CA1710:IdentifiersShouldHaveCorrectSuffix", Justification:="Matches base class name.")> _
	Public Interface IRalvelixBindingListView
		Inherits IBindingListView

		''' <summary>
		''' Allows the list to be changed without raising events for each change.
		''' </summary>
		Property RaiseListChangedEvents() As Boolean

	End Interface

End Namespace
