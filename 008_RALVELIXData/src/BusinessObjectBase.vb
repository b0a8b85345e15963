Imports System
Imports System.ComponentModel
Imports System.Diagnostics.CodeAnalysis
Imports System.Diagnostics.CodeAnalysis.SuppressMessageAttribute
Imports RALVELIX.Common
Imports RALVELIX.Data.Validation
Imports System.Security.Permissions

#Region " Business base "

''' <summary>
''' This is a base class from which most business objects
''' will be derived. It inherits from <see cref="T:Csla.Core.UndoableBase" />,
''' which provides the n-level undo capabilities. 
''' </summary>
''' <remarks>
''' See the Business.vb template for more information
''' on how to use this class.
''' </remarks>
<EditorBrowsable(EditorBrowsableState.Never)> _
<Serializable()> _
Public MustInherit Class BusinessObjectBase(Of T As BusinessObjectBase(Of T))
	Inherits BusinessObjectBase

#Region " Clone "

	''' <summary>
	''' Creates a clone of the object.
	''' </summary>
	''' <returns>
	''' A new object containing the exact data of the original object.
	''' </returns>
	Public Shadows Function Clone() As T

		' DirectCast throws InvalidCastException if an override of GetClone returns something
		' that is not a T.
		Return DirectCast(Me.GetClone(), T)

	End Function

#End Region

#Region " Object Members "
	''' <summary>
	''' Determines whether the specified <see cref="T:System.Object" />
	''' is equal to the current <see cref="T:System.Object" />.
	''' </summary>
	''' <param name="obj">The System.Object to compare with the current System.Object.</param>
	''' <returns>true if the specified System.Object is equal to the current System.Object; otherwise, false.</returns>
	''' <exception cref="T:System.InvalidOperationException">
	''' <see cref="M:RALVELIX.Data.BusinessObjectBase`1.GetIdValue" /> returns <see langword="null" />.
	''' </exception>
	Public Overrides Function Equals(ByVal obj As Object) As Boolean

		' A Nothing argument, or an object of another type, is never equal. An instance of a
		' type derived from T passes this test and is compared by id.
		If TypeOf obj Is T Then

			Dim idValue As Object = Me.GetIdValue()

			If idValue Is Nothing Then

				ExceptionHelper.ThrowInvalidOperationException(My.Resources.GetIdValueCannotBeNullException)

			End If

			' Equality rests only on the id. Two separate instances with ids 7 and 7 are equal
			' even when their other fields differ.
			Return idValue.Equals(DirectCast(obj, T).GetIdValue())

		Else

			Return False

		End If

	End Function

	''' <summary>
	''' Serves as a hash function 
	''' for a particular type.
	''' </summary>
	''' <returns>
	''' A hash code for the current <see cref="T:System.Object" />.
	''' </returns>
	''' <exception cref="T:System.InvalidOperationException">
	''' <see cref="M:RALVELIX.Data.BusinessObjectBase`1.GetIdValue" /> returns <see langword="null" />.
	''' </exception>
	Public Overrides Function GetHashCode() As Integer

		' The hash comes from the same id as Equals, so equal objects hash alike. Changing the
		' id of an object already held in a hashed collection leaves it unreachable there.
		Dim idValue As Object = Me.GetIdValue()

		If idValue Is Nothing Then

			ExceptionHelper.ThrowInvalidOperationException(My.Resources.GetIdValueCannotBeNullException)

		End If

		Return idValue.GetHashCode()

	End Function

	''' <summary>
	''' Returns the <see cref="M:Csla.BusinessBase.ToString" /> form of the Id specified by the
	''' <see cref="M:Csla.BusinessBase.GetIdValue" /> override.
	''' </summary>
	''' <returns>
	''' A <see cref="T:System.String" /> that represents 
	''' the current <see cref="T:System.Object" />.
	''' </returns>
	Public Overrides Function ToString() As String

		Dim idValue As Object = Me.GetIdValue()

		If idValue Is Nothing Then

			ExceptionHelper.ThrowInvalidOperationException(My.Resources.GetIdValueCannotBeNullException)

		End If

		' An id of 42 gives "42"; no other field appears in the text.
		Return idValue.ToString()

	End Function

#End Region

	''' <summary>
	''' Returns the value representing the objects Id.
	''' </summary>
	<SuppressMessage("Microsoft.Design", "CA1024:UsePropertiesWhereAppropriate", Justification:="Design choice.")> _
	Public MustOverride Function GetIdValue() As Integer

End Class

#End Region
