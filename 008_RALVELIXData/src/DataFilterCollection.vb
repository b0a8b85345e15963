' Holds DataFilter objects, can be frozen into a read-only copy, and renders its filters as a
' readable expression. Every Add overload ends in the seven-argument Add, which builds a
' DataFilter and passes it to the base Collection.Add. The base class sends Add, Insert, indexer
' set, Remove and Clear through the protected hooks overridden here, and each hook checks ReadOnly
' before changing anything. ToString walks the filters in order and writes one line per filter.
Imports RALVELIX.Common
Imports System.Text

''' <summary>Collection of DataFilter objects.</summary>
<Serializable()> _
<System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)> _
Public Class DataFilterCollection
    Inherits System.Collections.ObjectModel.Collection(Of DataFilter)

    ''' <summary>
    ''' Set to True only on the clone made by GetReadOnlyCopy; collections built by the constructor
    ''' start writable.
    ''' </summary>
    Private m_ReadOnly As Boolean

#Region "Add"

    ''' <summary>
    ''' The mapping's PropertyName becomes the title, so a Nothing mapping fails here with a
    ''' NullReferenceException before DataFilter's own null check runs.
    ''' </summary>
    Public Overloads Sub Add(ByVal mapping As DataMapping)
        Me.Add(mapping, mapping.PropertyName, Nothing)
    End Sub


    Public Overloads Sub Add(ByVal mapping As DataMapping, ByVal title As String)
        Me.Add(mapping, title, Nothing)
    End Sub

    Public Overloads Sub Add(ByVal mapping As DataMapping, ByVal title As String, ByVal value As Object)
        Me.Add(mapping, title, value, OperatorType.Equal)
    End Sub

    Public Overloads Sub Add(ByVal mapping As DataMapping, ByVal title As String, ByVal value As Object, ByVal [operator] As OperatorType)
        Me.Add(mapping, title, value, [operator], JoinType.And)
    End Sub

    Public Overloads Sub Add(ByVal mapping As DataMapping, ByVal title As String, ByVal value As Object, ByVal [operator] As OperatorType, ByVal joinType As JoinType)
        Me.Add(mapping, title, value, [operator], joinType, False)
    End Sub

    ''' <summary>
    ''' The single value is passed as both the low and the high value, the same convention
    ''' DataFilter uses for filters that are not Between.
    ''' </summary>
    Public Overloads Sub Add(ByVal mapping As DataMapping, ByVal title As String, ByVal value As Object, ByVal [operator] As OperatorType, ByVal joinType As JoinType, ByVal negate As Boolean)
        Me.Add(mapping, title, value, value, [operator], joinType, negate)
    End Sub

    ''' <summary>
    ''' Adds the specified mapping.
    ''' </summary>
    ''' <param name="mapping">The mapping.</param>
    ''' <param name="title">The title.</param>
    ''' <param name="lowValue">The low value.</param>
    ''' <param name="highValue">The high value.</param>
    ''' <param name="operator">The operator.</param>
    ''' <param name="joinType">Type of the join.</param>
    ''' <param name="negate">if set to <c>true</c> [negate].</param>
    Public Overloads Sub Add(ByVal mapping As DataMapping, ByVal title As String, ByVal lowValue As Object, ByVal highValue As Object, ByVal [operator] As OperatorType, ByVal joinType As JoinType, ByVal negate As Boolean)
        ' The DataFilter constructor rejects a Nothing mapping and turns a Nothing title into an
        ' empty string.
        Dim filter As New DataFilter(mapping, lowValue, highValue, [operator], joinType, negate, title)
        ' This resolves to the base Collection.Add, which goes through InsertItem, so adding to a
        ' read-only collection throws here.
        Me.Add(filter)
    End Sub

#End Region

#Region "Clear"
    ''' <summary>
    ''' The base Clear calls this hook, so the read-only check must come before MyBase.ClearItems.
    ''' </summary>
    Protected Overrides Sub ClearItems()
        If Me.ReadOnly Then ExceptionHelper.ThrowReadOnlyObjectInvalidOperationException()
        MyBase.ClearItems()
    End Sub
#End Region

#Region "GetReadOnlyCopy"
    ''' <summary>
    ''' Produces a read only copy of the <see cref="DataFilterCollection" /> object instance.
    ''' </summary>
    ''' <remarks>
    ''' Calling the GetReadOnlyCopy method repeatedly on immutable objects (ReadOnly == True) returns
    ''' the same object, not a copy, because the object state is immutable.
    ''' </remarks>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1024:UsePropertiesWhereAppropriate", Justification:="Design choice.")> _
    Public Function GetReadOnlyCopy() As DataFilterCollection
        ' Arrange.
        Dim copy As DataFilterCollection = DirectCast(Me.MemberwiseClone(), DataFilterCollection)

        ' Assert.
        copy.m_ReadOnly = True

        ' Act.
        Return copy
    End Function
#End Region

#Region "InsertItem"
    ''' <summary>
    ''' Both Add and Insert reach this hook, so this single check blocks every way of adding to a
    ''' read-only collection.
    ''' </summary>
    Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As DataFilter)
        If Me.ReadOnly Then ExceptionHelper.ThrowReadOnlyObjectInvalidOperationException()
        MyBase.InsertItem(index, item)
    End Sub
#End Region

#Region "RemoveItem"
    Protected Overrides Sub RemoveItem(ByVal index As Integer)
        If Me.ReadOnly Then ExceptionHelper.ThrowReadOnlyObjectInvalidOperationException()
        MyBase.RemoveItem(index)
    End Sub
#End Region

#Region "SetItem"
    Protected Overrides Sub SetItem(ByVal index As Integer, ByVal item As DataFilter)
        If Me.ReadOnly Then ExceptionHelper.ThrowReadOnlyObjectInvalidOperationException()
        MyBase.SetItem(index, item)
    End Sub
#End Region

#Region "ToArray"
    ''' <summary>
    ''' With Count 0 the array is declared with upper bound -1, giving an empty array rather than
    ''' Nothing. Only the references are copied, so the array and the collection share the same
    ''' DataFilter objects.
    ''' </summary>
    Public Function [ToArray]() As DataFilter()
        ' Create array.
        Dim filters(Me.Count - 1) As DataFilter

        ' Populate array.
        Me.Items.CopyTo(filters, 0)

        ' Return array.
        Return filters
    End Function
#End Region

#Region "ToString"
    ''' <summary>
    ''' Example: filter "Age" GreaterThan 30, then filter "Name" Equal "Bob" with JoinType Or, gives
    ''' "Age &gt; 30" and "OR Name = Bob" on two lines. The first filter's join type is never
    ''' written because the builder is still empty at that point.
    ''' </summary>
    Public Overrides Function ToString() As String
        ' Build a new underlying string representation.
        Dim builder As New StringBuilder

        ' Iterate items and convert into string elements.
        For Each filter As DataFilter In Me
            ' Spacer.
            If (builder.Length > 0) Then
                ' Join type.
                builder.Append(filter.JoinType.ToString.ToUpper(My.Application.Culture))
                ' Separates the upper-cased join keyword from the rest of the filter text.
                builder.Append(" "c)
            End If

            ' NOT comes after the join keyword and before the title.
            If filter.Negate Then builder.Append("NOT ")

            ' Title.
            builder.Append(filter.Title)
            builder.Append(" "c)

            ' Operator.
            Select Case filter.Operator
                ' An operator not listed here appends nothing, which leaves two spaces between the
                ' title and the value.
                Case OperatorType.Between
                    builder.Append("BETWEEN")
                Case OperatorType.Contains
                    builder.Append("Contains")
                Case OperatorType.Equal
                    builder.Append("=")
                Case OperatorType.GreaterThan
                    builder.Append(">")
                Case OperatorType.GreaterThanOrEqualTo
                    builder.Append(">=")
                Case OperatorType.LessThan
                    builder.Append("<")
                Case OperatorType.LessThanOrEqualTo
                    builder.Append("<=")
                Case OperatorType.NotEqual
                    builder.Append("<>")
            End Select
            builder.Append(" "c)

            ' Value.
            If (filter.Operator <> OperatorType.Between) Then
                ' Only UpperValue is shown. DataFilter's setters keep both bounds equal except for
                ' Between and Date filters, so a Date filter whose bounds were set separately
                ' shows only its upper value.
                builder.Append(filter.UpperValue)
            Else
                ' For Between the output is "low AND high". StringBuilder.Append(Object) writes
                ' the value's ToString and writes nothing for Nothing.
                builder.Append(filter.LowerValue)
                builder.Append(" AND ")
                builder.Append(filter.UpperValue)
            End If

            ' Add filter to buffer.
            builder.AppendLine()
        Next

        ' Return string.
        Return builder.ToString
    End Function
#End Region

#Region "Properties"
    ''' <summary>
    ''' Read-only from outside; GetReadOnlyCopy is the only path that makes it True.
    ''' </summary>
    Public ReadOnly Property [ReadOnly]() As Boolean
        Get
            Return Me.m_ReadOnly
        End Get
    End Property
#End Region

End Class' DataFilterCollection
