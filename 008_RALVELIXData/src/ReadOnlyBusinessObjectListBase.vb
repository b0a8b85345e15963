Imports System.ComponentModel

''' <summary>
''' Represents the parent collection class for all collections used in this framework.
''' </summary>
''' <typeparam name="T">The type of the child collection.</typeparam>
''' <typeparam name="C">The type of the objects in the list.</typeparam>
<Serializable()> _
<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1715:IdentifiersShouldHaveCorrectPrefix", MessageId:="T", Justification:="T is already being used.")> _
<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1710:IdentifiersShouldHaveCorrectSuffix", Justification:="This class has the same suffix as the parent class.")> _
<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1704:IdentifiersShouldBeSpelledCorrectly", MessageId:="C", Justification:="Best practices dictate that Generic identifiers should be a single letter.")> _
<EditorBrowsable(EditorBrowsableState.Never)> _
Public Class ReadOnlyBusinessObjectListBase(Of T As ReadOnlyBusinessObjectListBase(Of T, C), C)
    Inherits System.ComponentModel.ReadOnlyBindingList(Of C)
    Implements ICloneable
    Implements IReadOnlyBusinessObjectCollection


#Region "Constructors"

    ''' <summary>
    ''' Constructs an instance of the business object collection.
    ''' </summary>
    Protected Sub New()
    End Sub

#End Region

#Region "Methods"

    ''' <summary>
    ''' Creates a clone of the object.
    ''' </summary>
    ''' <returns>A clone of the object.</returns>
    Public Function Clone() As T
        ' The T constraint makes T the concrete collection type, so callers get it back without a
        ' cast.
        Return DirectCast(Me.CreateClone(), T)
    End Function

    ''' <summary>
    ''' Creates a clone of the object.
    ''' </summary>
    ''' <returns>A clone of the object.</returns>
    <EditorBrowsable(EditorBrowsableState.Advanced)> _
    Protected Overridable Function CreateClone() As Object
        ' Default deep copy. Override CreateClone for special logic so that both Clone entry
        ' points use it.
        Return Me.BinaryClone
    End Function

    ''' <summary>
    ''' Routes ICloneable.Clone through the same CreateClone override as the typed Clone.
    ''' </summary>
    Private Function ICloneable_Clone() As Object Implements System.ICloneable.Clone
        Return Me.CreateClone()
    End Function

#End Region

End Class
