Imports System.ComponentModel

''' <summary>
''' Represents a read-only business object.
''' </summary>
<Serializable()> _
<EditorBrowsable(EditorBrowsableState.Never)> _
Public MustInherit Class ReadOnlyBusinessObjectBase(Of T As ReadOnlyBusinessObjectBase(Of T))
    Implements ICloneable
    Implements IReadOnlyBusinessObject


#Region "Public Methods"

    ''' <summary>
    ''' Typed wrapper over CreateClone. Custom clone logic belongs in CreateClone, so that this
    ''' method and ICloneable.Clone both pick it up.
    ''' </summary>
    Public Function Clone() As T
        Return DirectCast(Me.CreateClone(), T)
    End Function

    ''' <summary>
    ''' Creates a clone of the object.
    ''' </summary>
    ''' <returns>A clone of the object.</returns>
    ''' <remarks>This method should be overridden if special clone logic is needed.</remarks>
    <EditorBrowsable(EditorBrowsableState.Advanced)> _
    Protected Overridable Function CreateClone() As Object
        Return Me.BinaryClone
    End Function

    ''' <summary>
    ''' Checks to see if two object instances are equal by comparing type and value identifier.
    ''' </summary>
    ''' <param name="obj">Object to be compared against the current object.</param>
    ''' <returns>True if objects are equal, otherwise false.</returns>
    Public Overrides Function Equals(ByVal obj As Object) As Boolean
        '' Type checking first
        If Not TypeOf obj Is T Then
            ' Only instances of T, or types derived from T, can compare equal.
            Return False
        Else
            '' Get this and the target object's identifier. 
            Dim thisId As Object = Me.GetIdValue
            '' If our identifier is null assume something is wrong
            If (thisId Is Nothing) Then
                Return MyBase.Equals(obj)
            Else
                '' Cast obj to T so we can get the identifier
                Dim target As T = DirectCast(obj, T)
                '' Compare ids
                Return thisId.Equals(target.GetIdValue)
            End If
        End If
    End Function

    ''' <summary>
    ''' Gets the hash code for the object, using the identifier of the object as being likely to be unique.
    ''' </summary>
    ''' <returns>Integer representation of this identifier.</returns>
    Public Overrides Function GetHashCode() As Integer
        ' The hash comes from the id, matching Equals. The id must not change while the object is
        ' held in a hash-based collection.
        Dim id As Object = Me.GetIdValue
        If id Is Nothing Then
            Return MyBase.GetHashCode
        Else
            Return id.GetHashCode
        End If
    End Function

    ''' <summary>
    ''' Creates a clone of the object.
    ''' </summary>
    ''' <returns>A clone of the object.</returns>
    Private Function ICloneable_Clone() As Object Implements System.ICloneable.Clone
        ' Routes ICloneable.Clone through the same CreateClone override as the typed Clone.
        Return Me.CreateClone()
    End Function

    ''' <summary>
    ''' Gets the identifier of the object.
    ''' </summary>
    ''' <returns>The value of the identifier of this object.</returns>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1024:UsePropertiesWhereAppropriate", Justification:="Design choice.")> _
    Public MustOverride Function GetIdValue() As Integer Implements Global.RALVELIX.Data.IReadOnlyBusinessObject.GetIdValue

    ''' <summary>
    ''' Gets the string representation for this business object.
    ''' </summary>
    ''' <returns>Identifier value of the object as a string representation.</returns>
    ''' <remarks>This method may be overridden to provide different logic.</remarks>
    Public Overrides Function ToString() As String
        ' The id is returned as text; for example, an id of 42 gives "42".
        Dim id As Object = Me.GetIdValue
        If (id Is Nothing) Then
            Return MyBase.ToString
        Else
            Return id.ToString
        End If
    End Function

#End Region

End Class
