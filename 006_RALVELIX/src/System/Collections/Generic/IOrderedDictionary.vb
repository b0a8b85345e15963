Imports System.ComponentModel

Namespace System.Collections.Generic

	''' <summary>
	''' Provides a method of accessing data based on a key, or index. Preserves order.
	''' </summary>
	''' <typeparam name="TKey">Type of key used for lookup.</typeparam>
	''' <typeparam name="TValue">Type of value to be stored.</typeparam>
	<Obsolete("Unused class.")> _
	<EditorBrowsable(EditorBrowsableState.Never)> _
	Public Interface IOrderedDictionary(Of TKey, TValue)
		Inherits System.Collections.Specialized.IOrderedDictionary
		Inherits IDictionary(Of TKey, TValue)

		''' <summary>
		''' Shadows hides the bases' same-named members for callers of this type; implementers must
		''' still supply those members too.
		''' </summary>
		Shadows Function Add(ByVal key As TKey, ByVal value As TValue) As Integer

		Shadows Sub Insert(ByVal index As Integer, ByVal key As TKey, ByVal value As TValue)

		''' <summary>
		''' Both base interfaces define Count, so redeclaring it keeps calls through this type from
		''' being ambiguous.
		''' </summary>
		Shadows ReadOnly Property Count() As Integer

		Shadows ReadOnly Property Keys() As ICollection(Of TKey)

	End Interface

End Namespace
