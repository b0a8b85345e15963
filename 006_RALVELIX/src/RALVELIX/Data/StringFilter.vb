' Holds exclusion filters that map property names to sets of string values, each pair written as
' ([Name]<>'value'). A filter is filled by parsing such an expression in the constructor, by
' AddFilter and AddFilters, or by merging others with Combine. Every mutator throws once the
' instance is read-only. Each property keeps a HashSet, so duplicate values collapse. ToString
' writes every pair back, joined by AND, in the same form the parser reads. Read-only copies come
' from CreateReadOnlyVersion, and the shared Empty instance is read-only from the start.
Imports System.Text
Imports System.Text.RegularExpressions
Imports RALVELIX.Common

Namespace RALVELIX.Data
    Public NotInheritable Class StringFilter

        ''' <summary>
        ''' Default constructor. Creates a non-read-only default StringFilter set to filter nothing.
        ''' </summary>
        Sub New()
            ' Delegating with an empty string takes the early return in the other constructor, so
            ' the filter starts with no properties.
            MyClass.New(String.Empty)
        End Sub

        ''' <summary>
        ''' Constructor. Creates a non-read-only strong-typed StringFilter object based on a string expression.
        ''' </summary>
        ''' <param name="filterExpression">The Filter Expression to parse.</param>
        ''' <remarks>If filterExpression is null (Nothing), it is the same as calling the default constructor.</remarks>
        Sub New(ByVal filterExpression As String)
            ' Null or empty input leaves the dictionary empty instead of reaching
            ' ParseFilterExprssion, which rejects empty text.
            If filterExpression.IsNullOrEmpty Then
                Return
            End If
            ParseFilterExprssion(String.Copy(filterExpression))
        End Sub

        ''' <summary>
        ''' Used only by the shared Empty field; the field initializer for _FilterParts still runs,
        ''' so that instance has an empty dictionary.
        ''' </summary>
        Private Sub New(ByVal isReadOnly As Boolean)
            _IsReadOnly = isReadOnly
        End Sub

        ''' <summary>
        ''' Adds a filter to a property to the StringFilter.
        ''' </summary>
        Public Sub AddFilter(ByVal propertyName As String, ByVal value As String)
            If Me.IsReadOnly Then
                ExceptionHelper.ThrowReadOnlyObjectInvalidOperationException()
            End If

            If propertyName.IsNullOrEmpty() Then
                ExceptionHelper.ThrowCannotBeNullOrEmptyStringArgumentException("propertyName")
            End If
            ' A null value is stored as the empty string, so AddFilter(p, Nothing) and
            ' AddFilter(p, "") produce the same entry.
            If value Is Nothing Then
                value = String.Empty
            End If

            Dim propertyExists As Boolean
            Dim valueHash As HashSet(Of String) = Nothing
            ' Property names are dictionary keys compared with the default case-sensitive
            ' comparer, so "Color" and "color" get separate value sets.
            propertyExists = _FilterParts.TryGetValue(propertyName, valueHash)

            If Not propertyExists Then
                valueHash = New HashSet(Of String)
                _FilterParts.Add(propertyName, valueHash)
            End If

            ' HashSet.Add ignores a value already present, so adding Red twice still leaves one
            ' entry.
            valueHash.Add(value)
        End Sub

        ''' <summary>
        ''' Adds a range of filters to a property to the StringFilter.
        ''' </summary>
        Public Sub AddFilters(ByVal propertyName As String, ByVal values As IEnumerable(Of String))
            If Me.IsReadOnly Then
                ExceptionHelper.ThrowReadOnlyObjectInvalidOperationException()
            End If

            If propertyName.IsNullOrEmpty() Then
                ExceptionHelper.ThrowCannotBeNullOrEmptyStringArgumentException("propertyName")
            End If

            ' Null or empty input returns before any lookup, so this method never creates a
            ' property entry with an empty set.
            If values Is Nothing Then
                Return
            End If

            If values.Count = 0 Then
                Return
            End If

            Dim propertyExists As Boolean
            Dim valueHash As HashSet(Of String) = Nothing
            propertyExists = _FilterParts.TryGetValue(propertyName, valueHash)

            If Not propertyExists Then
                valueHash = New HashSet(Of String)
                _FilterParts.Add(propertyName, valueHash)
            End If

            Dim v As Int32
            For v = 0 To values.Count - 1
                ' Unlike AddFilter, null items are added as they are instead of being turned into
                ' empty strings.
                valueHash.Add(values(v))
            Next

        End Sub

        ''' <summary>
        ''' Combines two or more StringFilters into a single StringFilter.
        ''' </summary>
        Public Shared Function Combine(ByVal ParamArray filters As StringFilter()) As StringFilter
            ' Passing no filters returns the shared read-only Empty. Any non-empty argument list
            ' yields a new mutable filter, even if every entry is null or empty.
            If filters Is Nothing OrElse filters.Count = 0 Then
                Return StringFilter.Empty
            End If

            Dim filter As StringFilter
            Dim f As Int32
            Dim propertyName As String
            Dim values As IEnumerable(Of String)
            Dim v As Int32
            Dim propertyNames() As String
            Dim result As New StringFilter()

            For f = 0 To filters.Count - 1
                filter = filters(f)

                If filter Is Nothing Then
                    Continue For
                End If

                If filter.IsEmpty Then
                    Continue For
                End If

                'Add filter values for each property
                ReDim propertyNames(filter._FilterParts.Keys.Count - 1)
                ' The keys are copied to an array and each property's values to another array
                ' before merging, so the result gets its own sets and never shares a HashSet with
                ' a source filter.
                filter._FilterParts.Keys.CopyTo(propertyNames, 0)

                For v = 0 To propertyNames.Count - 1
                    propertyName = propertyNames(v)

                    If propertyName.IsNullOrEmpty Then
                        Continue For
                    End If

                    values = filter._FilterParts(propertyName).ToArray()
                    ' AddFilters unions into an existing set: combining {Color: Red} with {Color:
                    ' Red, Blue} gives {Color: Red, Blue}. A property whose value set is empty is
                    ' dropped, because AddFilters returns early on zero items.
                    result.AddFilters(propertyName, values)
                Next
            Next

            Return result
        End Function

        ''' <summary>
        ''' Indicates whether a given property is to be filtered.
        ''' </summary>
        Public Function ContainsProperty(ByVal propertyName As String) As Boolean
            If propertyName.IsNullOrEmpty Then
                ExceptionHelper.ThrowCannotBeNullOrEmptyStringArgumentException("propertyName")
            End If
            ' True for a property entry even after RemoveFilter has emptied its value set.
            Return _FilterParts.ContainsKey(propertyName)
        End Function

        Public Sub ClearFilters()
            If Me.IsReadOnly Then
                ExceptionHelper.ThrowReadOnlyObjectInvalidOperationException()
            End If
            _FilterParts.Clear()
        End Sub

        ''' <summary>
        ''' Combine(Me) always builds a fresh filter for one non-null argument, so the read-only
        ''' result is a separate copy that later changes to this instance do not reach. Empty value
        ''' sets are not carried over.
        ''' </summary>
        Public Function CreateReadOnlyVersion() As StringFilter
            Dim result As StringFilter
            result = StringFilter.Combine(Me)
            ' The flag is set only after copying, because AddFilters inside Combine would throw on
            ' a read-only target.
            result._IsReadOnly = True
            Return result
        End Function

        Public Function GetPropertyValues(ByVal propertyName As String) As ICollection(Of String)
            If propertyName.IsNullOrEmpty Then
                ExceptionHelper.ThrowCannotBeNullOrEmptyStringArgumentException("propertyName")
            End If

            Dim propertyExists As Boolean
            Dim filterValues As HashSet(Of String) = Nothing
            propertyExists = _FilterParts.TryGetValue(propertyName, filterValues)

            ' Returns Nothing for an unknown property. Otherwise it returns a new array, so
            ' changes to the returned collection do not affect the filter.
            If Not propertyExists OrElse filterValues Is Nothing Then
                Return Nothing
            End If

            Return filterValues.ToArray

        End Function

        ''' <summary>
        ''' Indicates whether a given property is filtered for a given value.
        ''' </summary>
        Public Function PropertyContainsValue(ByVal propertyName As String, ByVal value As String) As Boolean
            If propertyName.IsNullOrEmpty Then
                ExceptionHelper.ThrowCannotBeNullOrEmptyStringArgumentException("propertyName")
            End If

            Dim propertyExists As Boolean
            Dim filterValues As HashSet(Of String) = Nothing
            propertyExists = _FilterParts.TryGetValue(propertyName, filterValues)

            ' An unknown property falls through to the function's default result of False.
            If propertyExists Then
                Return filterValues.Contains(value)
            End If

        End Function

        ''' <summary>
        ''' Maps each property name to the set of values it is filtered against; every constructor,
        ''' including the one behind Empty, starts with this empty dictionary.
        ''' </summary>
        Private _FilterParts As New Dictionary(Of String, HashSet(Of String))

        ''' <summary>
        ''' Matches one ([Name]&lt;&gt;'value') term. The name is word characters, and the value,
        ''' possibly empty, may hold word characters, whitespace, punctuation or plus signs.
        ''' </summary>
        Private Const StringFilterPropertyValuePattern As String = "\(\[(?<PropertyName>\w+)\]<>'(?<Value>[\w\s\p{P}+]*)'\)"
        Private Shared ReadOnly propertyValueMatcher As New Regex(StringFilterPropertyValuePattern, RegexOptions.Compiled Or RegexOptions.IgnoreCase Or RegexOptions.Singleline)

        ''' <summary>
        ''' Called only from the public constructor, before the instance can be read-only, so the
        ''' IsReadOnly check in AddFilter passes.
        ''' </summary>
        Private Sub ParseFilterExprssion(ByVal filterExpression As String)
            If filterExpression.IsNullOrEmpty() Then
                ExceptionHelper.ThrowCannotBeNullOrEmptyStringArgumentException("filterExpression")
            End If

            Dim propertyName As String
            Dim value As String
            ' Text outside matched terms, such as the AND between them, is skipped:
            ' "([Color]<>'Red') AND ([Size]<>'L')" yields Color {Red} and Size {L}.
            Dim m As Match = propertyValueMatcher.Match(filterExpression)
            While m.Success
                propertyName = m.Groups("PropertyName").Value
                value = m.Groups("Value").Value

                Me.AddFilter(propertyName, value)
                m = m.NextMatch
            End While
        End Sub

        ''' <summary>
        ''' A missing property or value is ignored. Removing the last value leaves the property
        ''' entry in place with an empty set, which IsEmpty still counts.
        ''' </summary>
        Sub RemoveFilter(ByVal propertyName As String, ByVal value As String)
            If Me.IsReadOnly Then
                ExceptionHelper.ThrowReadOnlyObjectInvalidOperationException()
            End If

            If propertyName.IsNullOrEmpty Then
                ExceptionHelper.ThrowCannotBeNullOrEmptyStringArgumentException("propertyName")
            End If

            Dim hashValueExists As Boolean
            Dim hashValue As HashSet(Of String) = Nothing
            hashValueExists = _FilterParts.TryGetValue(propertyName, hashValue)

            If hashValueExists Then
                If hashValue Is Nothing Then
                    Return
                End If
                hashValue.Remove(value)
            End If
        End Sub

        ''' <summary>
        ''' Removes the property together with all its values; an unknown name is a no-op.
        ''' </summary>
        Sub RemoveFiltersForProperty(ByVal propertyName As String)
            If Me.IsReadOnly Then
                ExceptionHelper.ThrowReadOnlyObjectInvalidOperationException()
            End If

            If propertyName.IsNullOrEmpty Then
                ExceptionHelper.ThrowCannotBeNullOrEmptyStringArgumentException("propertyName")
            End If

            Dim hashValueExists As Boolean
            Dim hashValue As HashSet(Of String) = Nothing
            hashValueExists = _FilterParts.TryGetValue(propertyName, hashValue)

            If hashValueExists Then
                If hashValue Is Nothing Then
                    Return
                End If
                _FilterParts.Remove(propertyName)
            End If
        End Sub

        Private _IsReadOnly As Boolean
        Public ReadOnly Property IsReadOnly() As Boolean
            Get
                Return _IsReadOnly
            End Get
        End Property

        ''' <summary>
        ''' A read-only empty StringFilter object.
        ''' </summary>
        <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Security", "CA2104:DoNotDeclareReadOnlyMutableReferenceTypes", Justification:="This type is declared as ReadOnly so it is Immutable.")> _
        Public Shared ReadOnly Empty As New StringFilter(True)

        ''' <summary>
        ''' Writes terms in the parser's own form, so the output can be passed back to the
        ''' constructor. For example, Color {Red, Blue} and Size {L} give ([Color]&lt;&gt;'Red') AND
        ''' ([Color]&lt;&gt;'Blue') AND ([Size]&lt;&gt;'L'). The order follows dictionary and set
        ''' enumeration.
        ''' </summary>
        Public Overrides Function ToString() As String
            Dim propertyNames() As String
            ReDim propertyNames(_FilterParts.Keys.Count - 1)
            _FilterParts.Keys.CopyTo(propertyNames, 0)

            Dim values As IEnumerable(Of String)
            Dim value As String

            Dim p As Int32
            Dim v As Int32

            Dim result As New StringBuilder
            For p = 0 To propertyNames.Count - 1

                Dim propertyName As String
                propertyName = propertyNames(p)

                If propertyName.IsNullOrEmpty Then
                    Continue For
                End If

                values = _FilterParts(propertyName).ToArray()

                ' A property with an empty value set emits nothing and adds no separator.
                If values Is Nothing OrElse values.Count = 0 Then
                    Continue For
                End If

                ' This separator joins the terms of different properties, and the one inside the
                ' inner loop joins values of the same property.
                If result.Length > 0 Then
                    result.Append(" AND ")
                End If

                For v = 0 To values.Count - 1
                    value = values(v)
                    If v > 0 Then
                        result.Append(" AND ")
                    End If
                    result.AppendFormat("([{0}]<>'{1}')", propertyName, value)
                Next v

            Next p

            Return result.ToString()
        End Function

        ''' <summary>
        ''' Total number of values across all properties: Color {Red, Blue} and Size {L} give 3, and
        ''' an empty set adds 0.
        ''' </summary>
        Public ReadOnly Property Count() As Int32
            Get

                Dim propertyNames() As String
                ReDim propertyNames(_FilterParts.Keys.Count - 1)
                _FilterParts.Keys.CopyTo(propertyNames, 0)

                Dim values As HashSet(Of String)
                Dim propertyExists As Boolean
                values = Nothing

                Dim result As Int32

                Dim p As Int32

                For p = 0 To propertyNames.Count - 1

                    Dim propertyName As String
                    propertyName = propertyNames(p)

                    If propertyName.IsNullOrEmpty Then
                        Continue For
                    End If

                    propertyExists = _FilterParts.TryGetValue(propertyName, values)

                    If Not propertyExists OrElse values Is Nothing Then
                        Continue For
                    End If

                    result += values.Count

                Next

                Return result

            End Get
        End Property

        ''' <summary>
        '''  Indicates if the filter has no filter values.
        ''' </summary>
        Public ReadOnly Property IsEmpty() As Boolean
            Get
                ' Counts property entries, not values, so a property whose values were all removed
                ' keeps this False while Count is 0.
                Return _FilterParts.Count = 0
            End Get
        End Property

        Public ReadOnly Property Properties() As ICollection(Of String)
            Get
                Dim propertyNames() As String
                ReDim propertyNames(_FilterParts.Keys.Count - 1)
                _FilterParts.Keys.CopyTo(propertyNames, 0)
                ' A new array is returned, so callers cannot change the dictionary's keys through
                ' it.
                Return propertyNames
            End Get
        End Property

    End Class

End Namespace
