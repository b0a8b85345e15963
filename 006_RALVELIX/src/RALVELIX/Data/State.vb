Imports System.Text.RegularExpressions
Imports System.Diagnostics.CodeAnalysis
Imports RALVELIX.Common

Namespace RALVELIX.Data
    ''' <summary>
    ''' Represents a state and provides an abstraction to avoid
    ''' having to know whether the state is represented as a state
    ''' code (such as NY) or a state name (such as New York).
    ''' </summary>
    ''' <remarks>Because of the equivalence between state names and state codes,
    ''' the equality operators and several comparison and equality methods when
    ''' comparing two instances of a state (for example, Equals(State stateA, State stateB).
    ''' When one or both states are unknown (<see cref="StateCode.Unknown" /> or
    ''' <see cref="StateName.Unknown" />, the equality is based on a case-sensitive
    ''' string comparison between the two states.  There are only oddball cases where
    ''' this appears to be incorrect when comparing an instance to a string
    ''' representation.  For example, Me.State = "z2" may return True even though
    ''' "z2" is not a valid state.  In this case, the underlying object values (States
    ''' converted to string types) are equal and since they are both invalid, the
    ''' inequality is correct and by design.  Simply stated if a value is not
    ''' recognized as a state name or state code, it treats the two values as
    ''' case-sensitive strings.</remarks>
    <Serializable()> _
    <ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
    Public Structure State
        Implements IComparable, IComparable(Of State), IEquatable(Of State)

        ''' <summary>
        ''' The structure holds only the raw text in m_Value; the code and name are worked out from
        ''' it again on every access, so nothing else has to stay in step.
        ''' </summary>
        Private Const InvalidCharacterPattern As String = "\s+"
        Private Const LongFormatPattern As String = "long|l"
        Private Const ShortFormatPattern As String = "short|s"

        ''' <summary>
        ''' Matches runs of whitespace; removing them lets text with spaces, such as " NY", match an
        ''' enum member name.
        ''' </summary>
        Private Shared ReadOnly invalidCharacterReplacer As New Regex(InvalidCharacterPattern, RegexOptions.IgnoreCase Or RegexOptions.IgnorePatternWhitespace Or RegexOptions.Singleline Or RegexOptions.CultureInvariant)

        ''' <summary>
        ''' Built through the String widening conversion, so Empty holds an empty string, its
        ''' StateCode is Unknown, and it equals a default State whose text is Nothing.
        ''' </summary>
        Public Shared ReadOnly Empty As State = String.Empty


        ''' <summary>
        ''' Creates a new instance of the <see cref="State" /> structure, using the
        ''' provided state name to set the underlying state value.
        ''' </summary>
        ''' <param name="value">One of the <see cref="StateName" /> enumeration fields.</param>
        Public Sub New(ByVal value As StateName)
            ' StateName and StateCode reparse this text after stripping whitespace, so whatever
            ' ExpandText returns must still match the enum member name once spaces are removed.
            ' Unknown (listed as Empty) holds no text, so it equals State.Empty.
            Me.New(If(value = StateName.Unknown, String.Empty, DataUtilities.ExpandText(value.ToString)))
        End Sub

        ''' <summary>
        ''' Creates a new instance of the <see cref="State" /> structure, using the
        ''' provided state code to set the underlying state value.
        ''' </summary>
        ''' <param name="value">One of the <see cref="StateCode" /> enumeration fields.</param>
        Public Sub New(ByVal value As StateCode)
            ' The conversion is by numeric value, so each StateCode member must share its
            ' underlying number with the StateName member for the same state.
            Me.New(CType(value, StateName))
        End Sub

        ''' <summary>
        ''' Creates a new instance of the <see cref="State" /> structure, using the
        ''' provided string to set the underlying state value.
        ''' </summary>
        ''' <param name="value">A <see cref="String" />.</param>
        Public Sub New(ByVal value As String)
            ' Nothing is stored as an empty string; a default State can still hold Nothing, and
            ' CleanedValue and ToString treat that as empty too.
            If value Is Nothing Then
                value = String.Empty
            End If

            m_Value = value
        End Sub


        ''' <summary>For another state structure, returns whether the 
        ''' current instance occurs before, after, or at the same 
        ''' position in the sort order as the other state.</summary>
        ''' <param name="obj">The state structure to compare with this instance.</param>
        ''' <returns>An integer that indicates the relationship of 
        ''' this instance to the other state.  The value will be negative 
        ''' if this instance occurs before the other state, zero when 
        ''' the two states are considered equal, or positive if this 
        ''' instance occurs after the other state.
        ''' </returns>
        ''' <exception cref="ArgumentException">The obj is not a state 
        ''' structure.</exception>
        Public Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
            Try
                ' Any boxed value other than a State fails this cast, and the failure is passed to
                ' the helper as an argument error rather than compared.
                Dim otherState As State = CType(obj, State)
                Return CompareTo(otherState)

            Catch castExc As InvalidCastException
                ExceptionHelper.ThrowExpectingTypeArgumentException("obj", GetType(State))

            End Try
        End Function

        ''' <summary>For another state structure, returns whether the 
        ''' current instance occurs before, after, or at the same 
        ''' position in the sort order as the other state.</summary>
        ''' <param name="other">The state to compare with this instance.</param>
        ''' <returns>An integer that indicates the relationship of 
        ''' this instance to the other state.  The value will be negative 
        ''' if this instance occurs before the other state, zero when 
        ''' the two states are considered equal, or positive if this 
        ''' instance occurs after the other state.</returns>
        Public Function CompareTo(ByVal other As State) As Integer Implements IComparable(Of State).CompareTo
            Return State.Compare(Me, other)
        End Function

        ''' <summary>For the given two states, returns whether one state 
        ''' occurs before, after, or at the same position in the sort 
        ''' order as the other state.</summary>
        ''' <param name="stateA">The first state to compare.</param>
        ''' <param name="stateB">The second state to compare.</param>
        ''' <returns>An integer that indicates whether the first state 
        ''' occurs before, after, or at the same position in the sort 
        ''' order as the second state.  The value will be negative 
        ''' if the first item occurs before the second (or stateA is 
        ''' less than stateB), zero when the two states are considered equal, 
        ''' or positive if the first state occurs after the second (stateA 
        ''' is greater than stateB).</returns>
        ''' <remarks>The states are compared based on how they are typically 
        ''' represented in applications, which is as a state code.  Thus this 
        ''' compares by state code and not by state name.  To compare by 
        ''' state name, access the StateName property of each state and 
        ''' compare those values.</remarks>
        Public Shared Function Compare(ByVal stateA As State, ByVal stateB As State) As Integer
            ' This is a crude means of checking if either stateA or stateB 
            ' are Unknown.  However, if either state is Unknown, one of these
            ' statements is going to be true, so it is still efficient and
            ' the resulting perf-loss would be minimal.
            If stateA.StateCode = StateCode.Unknown AndAlso stateB.StateCode = StateCode.Unknown Then
                ' Reached only when neither state is recognized; the texts are then ordered
                ' ordinally, ignoring case, so "ab" and "AB" compare as 0.
                Return String.Compare(stateA.ToString, stateB.ToString, StringComparison.OrdinalIgnoreCase)
            Else
                ' With at least one recognized state, the order follows the numeric values of
                ' StateCode, not the alphabet of the codes; an unrecognized state sorts by the
                ' value of StateCode.Unknown.
                Return stateA.StateCode.CompareTo(stateB.StateCode)
            End If
        End Function

        ''' <summary>Returns whether the supplied object is equivalent 
        ''' to this instance.</summary>
        ''' <param name="obj">The object to compare to this instance.</param>
        ''' <returns>True if obj is equivalent to this instance, or 
        ''' False if it is not.</returns>
        Public Overrides Function Equals(ByVal obj As Object) As Boolean
            Try
                ' A boxed value of another type fails the cast and counts as not equal instead of
                ' throwing.
                Dim otherState As State = CType(obj, State)
                Return Me.Equals(otherState)

            Catch castExc As InvalidCastException
                Return False

            End Try
        End Function

        ''' <summary>Returns whether the supplied state is equivalent 
        ''' to this instance.</summary>
        ''' <param name="other">The object to compare to this instance.</param>
        ''' <returns>True if other is equivalent to this instance, or 
        ''' False if it is not.</returns>
        Public Overloads Function Equals(ByVal other As State) As Boolean Implements IEquatable(Of State).Equals
            Return State.Equals(Me, other)
        End Function

        ''' <summary>Returns whether the two supplied states are equivalent.</summary>
        ''' <param name="stateA">The first state to compare.</param>
        ''' <param name="stateB">The second state to compare.</param>
        ''' <returns>True if stateA and stateB are equal, or False if they are not.</returns>
        ''' <remarks>The states are compared based on how they are typically 
        ''' represented in applications, which is as a state code.  Thus this 
        ''' compares by state code and not by state name.  To compare by 
        ''' state name, access the StateName property of each state and 
        ''' compare those values.</remarks>
        Public Overloads Shared Function Equals(ByVal stateA As State, ByVal stateB As State) As Boolean
            ' See note in compares.
            If stateA.StateCode = StateCode.Unknown AndAlso stateB.StateCode = StateCode.Unknown Then
                ' Both unrecognized: compared as exact, case-sensitive text, so "z2" equals "z2"
                ' but not "Z2".
                Return String.Equals(stateA.ToString(), stateB.ToString())
            Else
                ' A state built from a name and one built from the matching code are equal here,
                ' because both resolve to the same StateCode; a recognized and an unrecognized
                ' state are never equal.
                Return Object.Equals(stateA.StateCode, stateB.StateCode)
            End If
        End Function

        ''' <summary>Returns the hash code of this state structure.</summary>
        ''' <returns>A <see cref="System.Int32" /> that represents the 
        ''' hash code of this state structure.</returns>
        ''' <remarks>This method returns the hash code of the state object 
        ''' by generating the hash code of the string version of the state.</remarks>
        Public Overrides Function GetHashCode() As Integer
            ' ToString returns the code whenever the state is recognized and the raw text
            ' otherwise, so states that Equals treats as equal, held as name or code, give the
            ' same hash.
            Return ToString.GetHashCode
        End Function

        ''' <summary>Defines the conversion from <see cref="Data.State" /> 
        ''' to <see cref="StateName" />.</summary>
        ''' <param name="value">A <see cref="Data.State" /> object.</param>
        ''' <returns>A <see cref="StateName" /> value.</returns>
        ''' <remarks>This provides a way to always get a state name value from 
        ''' a state, even if the state is actually a state code.</remarks>
        Public Shared Narrowing Operator CType(ByVal value As State) As StateName
            Return value.StateName
        End Operator

        ''' <summary>Defines the conversion from <see cref="Data.State" /> 
        ''' to <see cref="StateCode" />.</summary>
        ''' <param name="value">A <see cref="Data.State" /> object.</param>
        ''' <returns>A <see cref="StateCode" /> value.</returns>
        ''' <remarks>This provides a way to always get a state code value from 
        ''' a state, even if the state is actually a state name.</remarks>
        Public Shared Narrowing Operator CType(ByVal value As State) As StateCode
            Return value.StateCode
        End Operator

        ''' <summary>Defines the conversion from <see cref="StateName" /> 
        ''' to <see cref="Data.State" />.</summary>
        ''' <param name="value">A <see cref="StateName" /> value.</param>
        ''' <returns>A <see cref="Data.State" /> object.</returns>
        Public Shared Widening Operator CType(ByVal value As StateName) As State
            Return New State(value)
        End Operator

        ''' <summary>Defines the conversion from <see cref="StateCode" /> 
        ''' to <see cref="Data.State" />.</summary>
        ''' <param name="value">A <see cref="StateCode" /> value.</param>
        ''' <returns>A <see cref="Data.State" /> object.</returns>
        Public Shared Widening Operator CType(ByVal value As StateCode) As State
            Return New State(value)
        End Operator

        ''' <summary>Defines the conversion from <see cref="String" /> 
        ''' to <see cref="Data.State" />.</summary>
        ''' <param name="value">A <see cref="String" />.</param>
        ''' <returns>A <see cref="Data.State" /> value.</returns>
        Public Shared Widening Operator CType(ByVal value As String) As State
            Return New State(value)
        End Operator

        ''' <summary>Returns whether the value is a valid state code string.</summary>
        ''' <param name="value">A <see cref="String" />.</param>
        ''' <returns>True if value contains a valid state code, otherwise False.</returns>
        ''' <remarks>
        ''' <para>This method will supress all whitespace characters.  If after
        ''' stripping out whitespace the value is a valid state code, this method
        ''' returns True.  Otherwise, any strings returned as True are considered a
        ''' state code and any string returning False is considered <see cref="StateCode.Unknown" />.</para>
        ''' <para>For this method this means that " NY" is a valid state code and
        ''' returns True.  Null and empty string (String.Empty) return False.</para>
        ''' </remarks>
        Public Shared Function IsValidStateCodeString(ByVal value As String) As Boolean
            If String.IsNullOrEmpty(value) Then
                Return False
            End If

            ' Whitespace is removed anywhere in the value, not just at the ends, so "N Y" is
            ' accepted the same as "NY".
            Dim strippedValue As String = invalidCharacterReplacer.Replace(value, String.Empty)

            ' Case-insensitive match against each member name; if none matches, the function ends
            ' without a Return and so yields the default False.
            For Each stateCodeString As String In [Enum].GetNames(GetType(StateCode))
                If String.Equals(strippedValue, stateCodeString, StringComparison.OrdinalIgnoreCase) Then
                    Return True
                End If
            Next

        End Function

        ''' <summary>Returns whether the value is a valid state name string.</summary>
        ''' <param name="value">A <see cref="String" />.</param>
        ''' <returns>True if value contains a valid state name, otherwise False.</returns>
        ''' <remarks>
        ''' <para>This method will supress all whitespace characters.  If after
        ''' stripping out whitespace the value is a valid state name, this method
        ''' returns True.  Otherwise, any strings returned as True are considered a
        ''' state name and any string returning False is considered <see cref="StateName.Unknown" />.</para>
        ''' <para>For this method this means that " NewYork" is a valid state name
        ''' and returns True.  Null and empty string (String.Empty) return False.</para>
        ''' </remarks>
        Public Shared Function IsValidStateNameString(ByVal value As String) As Boolean
            If String.IsNullOrEmpty(value) Then
                Return False
            End If

            Dim strippedValue As String = invalidCharacterReplacer.Replace(value, String.Empty)

            ' Same scan as for codes, against the StateName member names; no match yields the
            ' default False.
            For Each stateNameString As String In [Enum].GetNames(GetType(StateName))
                If String.Equals(strippedValue, stateNameString, StringComparison.OrdinalIgnoreCase) Then
                    Return True
                End If
            Next

        End Function

        ''' <summary>Returns whether the value is a valid state code or state name string.</summary>
        ''' <param name="value">A <see cref="String" />.</param>
        ''' <returns>True if value contains a valid state code or state name, otherwise False.</returns>
        ''' <remarks>
        ''' <para>This method will supress all whitespace characters.  If after
        ''' stripping out whitespace the value is a valid state name or state code, this method
        ''' returns True.  Otherwise, any strings returned as True are considered a
        ''' state name or state code and any string returning False is considered 
        ''' <see cref="StateCode.Unknown" />.</para>
        ''' <para>For this method this means that " NY" is valid state code and " NewYork"
        ''' is a valid state name and both return True.  Null and empty string (String.Empty) 
        ''' return False.</para>
        ''' </remarks>
        Public Shared Function IsValidStateString(ByVal value As String) As Boolean
            If String.IsNullOrEmpty(value) Then
                Return False
            End If

            ' The code is tried before the name, and either match makes the value valid.
            Dim result As Boolean = IsValidStateCodeString(value)

            If result = True Then
                Return True
            End If

            Return IsValidStateNameString(value)

        End Function

        ''' <summary>Converts a string to a state.</summary>
        ''' <param name="value">A <see cref="String" />.</param>
        ''' <returns>A <see cref="State" /> value representing the value parameter.</returns>
        Public Shared Function Parse(ByVal value As String) As State
            Return State.Parse(value, False)
        End Function

        ''' <summary>Converts a string to a state.</summary>
        ''' <param name="value">A <see cref="String" />.</param>
        ''' <param name="ignoreCase">If True will ignore case.</param>
        ''' <returns>A <see cref="State" /> value representing the value parameter.</returns>
        Public Shared Function Parse(ByVal value As String, ByVal ignoreCase As Boolean) As State
            If value Is Nothing Then
                ExceptionHelper.ThrowNullObjectArgumentNullException("value", GetType(String))
            End If

            ' Unlike the IsValid methods, Parse respects ignoreCase, so the one-argument overload
            ' rejects "ny" but accepts "NY".
            Dim strippedValue As String = invalidCharacterReplacer.Replace(value, String.Empty)

            Try
                ' Names are tried before codes. Text that is not a member name, including an empty
                ' string left by stripping, raises ArgumentException, and that drives the
                ' fallback below.
                If Not IsValidStateNameString(strippedValue) Then Throw New ArgumentException(My.Resources.StateParameterCannotBeConverted, "value")
                Dim parsedName As StateName = CType([Enum].Parse(GetType(StateName), strippedValue, ignoreCase), StateName)
                Return New State(parsedName)

            Catch argExc As ArgumentException

                Try
                    If Not IsValidStateCodeString(strippedValue) Then Throw New ArgumentException(My.Resources.StateParameterCannotBeConverted, "value")
                    Dim parsedCode As StateCode = CType([Enum].Parse(GetType(StateCode), strippedValue, ignoreCase), StateCode)
                    Return New State(parsedCode)

                Catch argExc2 As ArgumentException
                    ' The error is raised only after both the name and the code parse have failed,
                    ' and it is a FormatException, not an ArgumentException.
                    Throw New FormatException(My.Resources.StateParameterCannotBeConverted)

                End Try

            End Try
        End Function

        ''' <summary>Returns the state name as a string.</summary>
        ''' <returns>A <see cref="String" />.</returns>
        Public Function ToLongStateString() As String
            ' The enum name is expanded for display; an unrecognized state yields the expanded
            ' text of StateName.Unknown, not its raw value.
            Return RALVELIX.Data.DataUtilities.ExpandText(Me.StateName.ToString)
        End Function

        ''' <summary>Returns the state code as a string.</summary>
        ''' <returns>A <see cref="String" />.</returns>
        Public Function ToShortStateString() As String
            ' An unrecognized state yields the text of StateCode.Unknown, not its raw value.
            Return Me.StateCode.ToString
        End Function

        ''' <summary>Returns a string representation of the state.</summary>
        ''' <returns>A <see cref="String" />.</returns>
        ''' <remarks>This method simply calls the Overloads Tostring(format)
        ''' method with string.empty as the format value and as such is 
        ''' effectively the same as calling that method.</remarks>
        Public Overrides Function ToString() As String
            Return ToString(String.Empty)
        End Function

        ''' <summary>Returns a string representation of the state, formatted
        ''' with the specified format.</summary>
        ''' <param name="format">A <see cref="String" /> indicating how
        ''' to format the string.  Use "short" or "s" (case insensitive)
        ''' to make the function return the short state string (ex: NY),
        ''' use "long" or "l" (case insensitive) to make the function return
        ''' the long state string (ex: New York).</param>
        ''' <returns>A <see cref="String" />.</returns>
        ''' <remarks>Any value not matching short, long, s or l are treated
        ''' as empty strings (including null/Nothing).  If the value translates
        ''' to empty string, then this defaults to a short state string.  Generally
        ''' speaking this method supresses invalid characters that are not invalid
        ''' within a given format string.  Future versions may add additional
        ''' formatting options, including new formatting options which may cause
        ''' invalid character supression when a format option does not match
        ''' short, long, s, or l.</remarks>
        Public Overloads Function ToString(ByVal format As String) As String
            If format Is Nothing Then
                format = String.Empty
            End If
            ' The short form is tested before the long one, so the short form wins if a format
            ' string matches both patterns.
            If Regex.IsMatch(format, ShortFormatPattern, RegexOptions.IgnoreCase Or RegexOptions.Singleline) Then
                Return ToShortStateString()
            End If

            If Regex.IsMatch(format, LongFormatPattern, RegexOptions.IgnoreCase Or RegexOptions.Singleline) Then
                Return ToLongStateString()
            End If

            ' With no recognized format, a recognized state prints as its code, whether it was
            ' stored as a name or a code; GetHashCode depends on this.
            If Me.StateCode <> RALVELIX.Data.StateCode.Unknown Then
                Return ToShortStateString()
            End If

            ' An unrecognized state returns its stored text unchanged, or an empty string when
            ' nothing is stored.
            If String.IsNullOrEmpty(m_Value) Then
                Return String.Empty
            Else
                Return m_Value
            End If
        End Function


        ''' <summary>Defines the operator '==' for states.</summary>
        ''' <param name="stateA">The first state to compare.</param>
        ''' <param name="stateB">The second state to compare.</param>
        ''' <returns>True if stateA and stateB are equal, or False if they are not.</returns>
        ''' <remarks>The states are compared based on how they are typically 
        ''' represented in applications, which is as a state code.  Thus this 
        ''' compares by state code and not by state name.  To compare by 
        ''' state name, access the StateName property of each state and 
        ''' compare those values.</remarks>
        Public Shared Operator =(ByVal stateA As State, ByVal stateB As State) As Boolean
            Return State.Equals(stateA, stateB)
        End Operator

        ''' <summary>Defines the operator '!=' for states.</summary>
        ''' <param name="stateA">The first state to compare.</param>
        ''' <param name="stateB">The second state to compare.</param>
        ''' <returns>True if stateA and stateB are not equal, or 
        ''' False if they are equal.</returns>
        ''' <remarks>The states are compared based on how they are typically 
        ''' represented in applications, which is as a state code.  Thus this 
        ''' compares by state code and not by state name.  To compare by 
        ''' state name, access the StateName property of each state and 
        ''' compare those values.</remarks>
        Public Shared Operator <>(ByVal stateA As State, ByVal stateB As State) As Boolean
            Return Not State.Equals(stateA, stateB)
        End Operator

        ''' <summary>Defines the operator '&lt;' for states.</summary>
        ''' <param name="stateA">The first state to compare.</param>
        ''' <param name="stateB">The second state to compare.</param>
        ''' <returns>True if stateA comes before stateB, or False 
        ''' if it follows or is at the same position.</returns>
        ''' <remarks>The states are compared based on how they are typically 
        ''' represented in applications, which is as a state code.  Thus this 
        ''' compares by state code and not by state name.  To compare by 
        ''' state name, access the StateName property of each state and 
        ''' compare those values.</remarks>
        Public Shared Operator <(ByVal stateA As State, ByVal stateB As State) As Boolean
            Return State.Compare(stateA, stateB) < 0
        End Operator

        ''' <summary>Defines the operator '&gt;' for states.</summary>
        ''' <param name="stateA">The first state to compare.</param>
        ''' <param name="stateB">The second state to compare.</param>
        ''' <returns>True if stateA comes after stateB, or False 
        ''' if it precedes or is at the same position.</returns>
        ''' <remarks>The states are compared based on how they are typically 
        ''' represented in applications, which is as a state code.  Thus this 
        ''' compares by state code and not by state name.  To compare by 
        ''' state name, access the StateName property of each state and 
        ''' compare those values.</remarks>
        Public Shared Operator >(ByVal stateA As State, ByVal stateB As State) As Boolean
            Return State.Compare(stateA, stateB) > 0
        End Operator


        ''' <summary>Trims whitespace and removes invalid characters from 
        ''' the underlying state value.
        ''' </summary>
        ''' <value>A cleaned state value.</value>
        Private ReadOnly Property CleanedValue() As String
            Get
                ' m_Value is Nothing in a default State, so it is checked before the regex is
                ' given the value.
                If String.IsNullOrEmpty(m_Value) Then
                    Return String.Empty

                Else
                    Return invalidCharacterReplacer.Replace(m_Value, String.Empty).Trim

                End If
            End Get
        End Property

        ''' <summary>Gets the state code value of this state.</summary>
        ''' <value>A value.</value>
        Public ReadOnly Property StateCode() As StateCode
            Get
                ' Clean the underlying value.
                Dim cleaned As String = CleanedValue

                ' It either holds a state code...
                If State.IsValidStateCodeString(cleaned) Then
                    ' Parsed ignoring case, in line with the case-insensitive check just made, so
                    ' stored text "ny" still yields the NY code.
                    Return CType([Enum].Parse(GetType(RALVELIX.Data.StateCode), cleaned, True), RALVELIX.Data.StateCode)

                    ' Or it holds the state name...
                ElseIf State.IsValidStateNameString(cleaned) Then
                    ' Converted through StateName by numeric value; the recursion ends because
                    ' StateName finds the name valid first and parses it directly.
                    Return CType(Me.StateName, RALVELIX.Data.StateCode)

                Else
                    ' Empty text, Nothing and unrecognized text all end here.
                    Return RALVELIX.Data.StateCode.Unknown

                End If
            End Get
        End Property

        ''' <summary>Gets the state name value of this state.</summary>
        ''' <value>A value.</value>
        Public ReadOnly Property StateName() As StateName
            Get
                ' Clean the underlying value.
                Dim cleaned As String = CleanedValue

                ' It either holds a state name...
                If State.IsValidStateNameString(cleaned) Then
                    ' Parsed ignoring case, in line with the validity check above.
                    Return CType([Enum].Parse(GetType(RALVELIX.Data.StateName), cleaned, True), RALVELIX.Data.StateName)

                    ' Or it holds the state code...
                ElseIf State.IsValidStateCodeString(cleaned) Then
                    ' Mirror of StateCode: the code is parsed there and cast across by numeric
                    ' value.
                    Return CType(Me.StateCode, RALVELIX.Data.StateName)

                Else
                    Return RALVELIX.Data.StateName.Unknown
                End If
            End Get
        End Property

        ''' <summary>Gets/sets the state name value of this state.</summary>
        ''' <value>A <see cref="StateName" /> value.</value>
        <SuppressMessage("Microsoft.Naming", "CA1725:ParameterNamesShouldMatchBaseDeclaration", MessageId:="0#", Justification:="Design choice.")> _
        <ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
        <Obsolete("Please use implicit casting or the StateName or StateCode properties or the ToString method.")> _
        Public Property Value() As StateName
            Get
                Return StateName
            End Get
            Set(ByVal value As StateName)
                ' Stores the plain member name, without the expansion the StateName constructor
                ' applies; reads strip whitespace and ignore case, so the value still resolves to
                ' the same state.
                m_Value = value.ToString
            End Set
        End Property

        ' The underlying state value.
        Private m_Value As String
    End Structure

End Namespace
