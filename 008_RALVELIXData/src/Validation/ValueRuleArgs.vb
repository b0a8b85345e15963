' Carries a typed value for a validation rule by storing it, a format string and the full name of
' its type under named keys of the inherited decorated arguments; every constructor fills the same
' three keys.
Imports Microsoft.VisualBasic
Imports System

Namespace Validation

	<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
	Public Class ValueRuleArgs(Of T)
		Inherits DecoratedRuleArgs

		Public Sub New(ByVal propertyName As String, ByVal value As T)
			MyBase.New(propertyName)
			Me("Value") = value
			Me("Format") = String.Empty
			' For T = Integer this stores "System.Int32".
			Me("ValueType") = GetType(T).FullName
		End Sub

		Public Sub New(ByVal propertyName As String, ByVal friendlyName As String, ByVal value As T)
			MyBase.New(propertyName, friendlyName)
			Me("Value") = value
			Me("Format") = String.Empty
			Me("ValueType") = GetType(T).FullName
		End Sub

		Public Sub New(ByVal propertyName As String, ByVal value As T, ByVal format As String)
			MyBase.New(propertyName)
			Me("Value") = value
			Me("Format") = format
			Me("ValueType") = GetType(T).FullName
		End Sub

		Public Sub New(ByVal propertyName As String, ByVal friendlyName As String, ByVal value As T, ByVal format As String)
			MyBase.New(propertyName, friendlyName)
			Me("Value") = value
			Me("Format") = format
			Me("ValueType") = GetType(T).FullName
		End Sub

		Public ReadOnly Property Value() As T
			Get

				' Casts the stored object back to T, so the constructor's value returns with its
				' own type.
				Return CType(Me("Value"), T)
			End Get
		End Property

	End Class

End Namespace
