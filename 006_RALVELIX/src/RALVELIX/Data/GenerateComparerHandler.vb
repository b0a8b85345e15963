' Delegate building an IComparer(Of T) from property name and ListSortDirection.
Imports System.Collections.Generic
Imports System.ComponentModel

Namespace RALVELIX.Data
	Public Delegate Function GenerateComparerHandler(Of T)(propertyName As String, direction As ListSortDirection) As IComparer(Of T)
End Namespace
