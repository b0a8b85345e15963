Imports System.Text.RegularExpressions
Imports System.Xml

Namespace RALVELIX.Common
  ''' <summary>
  ''' Extensions for the System.String class and primitive string variables.
  ''' </summary>
  <HideModuleName()> _
  Public Module Extensions

    ''' <summary>
    ''' Formats the text with the application's culture.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function Format(ByVal text As String, ByVal arg0 As Object) As String

      ' All culture overloads pass to the provider overload below, so the culture used is whatever
      ' My.Application.Culture holds at call time.
      Return Extensions.Format(My.Application.Culture, text, arg0)

    End Function

    ''' <summary>
    ''' Formats the text with the application's culture.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function Format(ByVal text As String, ByVal arg0 As Object, ByVal arg1 As Object) As String

      Return Extensions.Format(My.Application.Culture, text, arg0, arg1)

    End Function

    ''' <summary>
    ''' Formats the text with the application's culture.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function Format(ByVal text As String, ByVal arg0 As Object, ByVal arg1 As Object, ByVal arg2 As Object) As String

      Return Extensions.Format(My.Application.Culture, text, arg0, arg1, arg2)

    End Function

    ''' <summary>
    ''' Formats the text with the application's culture.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function Format(ByVal text As String, ByVal ParamArray args() As Object) As String

      ' The args array is handed on as the ParamArray itself, not wrapped as a single argument.
      Return Extensions.Format(My.Application.Culture, text, args)

    End Function

    ''' <summary>
    ''' Formats the text with the specified format provider.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function Format(ByVal provider As System.IFormatProvider, ByVal text As String, ByVal ParamArray args() As Object) As String

      ' Placeholders must index within args. For example, "{1}" with a single argument makes
      ' String.Format throw FormatException.
      Return String.Format(provider, text, args)

    End Function

    ''' <summary>
    ''' Built on the first ExpandText call and reused by later calls.
    ''' </summary>
    Private _TextExpander As Regex
    ''' <summary>
    ''' Zero-width match: it sits after a word character and before A-Z or a digit, so it inserts
    ''' without removing anything. "CustomerID2" becomes "Customer I D 2". Since \w includes "_",
    ''' "A_B" becomes "A_ B". Accented capitals are not matched.
    ''' </summary>
    Private Const ExpansionPattern As String = "(?<=\w)(?=[A-Z0-9])"

    ''' <summary>
    ''' Inserts a space before each capital letter or digit that follows a word character.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function ExpandText(ByVal text As String) As String

      ' Nothing yields an empty string rather than Nothing.
      If text Is Nothing Then

        Return String.Empty

      End If

      If _TextExpander Is Nothing Then

        _TextExpander = New Regex(ExpansionPattern, RegexOptions.Multiline)

      End If

      Dim copy As String = String.Copy(text)

      Return _TextExpander.Replace(copy, " ")

    End Function

    ''' <summary>
    ''' Determines whether the text is Nothing or empty.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function IsNullOrEmpty(ByVal text As String) As Boolean

      Return String.IsNullOrEmpty(text)

    End Function

    ''' <summary>
    ''' Returns the whole <c>text</c>, or <see cref="String.Empty">String.Empty</see> when it is Nothing.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function Truncate(ByVal text As String) As String

      Return Truncate(text, -1)

    End Function

    ''' <summary>
    ''' Truncate the length of a string so that it won't exceed its <c>length</c> value.
    ''' This method is forgiving in that if the <c>text</c> argument is longer than the <c>length</c> argument, a truncated value is safely returned.
    ''' </summary>
    ''' <param name="text">The <c>System.String</c> to potentially truncate.</param>
    ''' <param name="length">The number of characters to include (starting with the left-most character). If zero, then <see cref="String.Empty">String.Empty</see> is returned.</param>
    ''' <returns>A <c>System.String</c> with the first <c>length</c> number of characters in the original string.</returns>
    ''' <remarks>http://stackoverflow.com/questions/33228/mimic-substring-and-avoid-index-out-of-range-exception</remarks>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function Truncate(ByVal text As String, ByVal length As Int32) As String

      ' Nothing yields an empty string rather than Nothing.
      If text Is Nothing Then

        Return String.Empty

      End If

      Dim copy As String = String.Copy(text)

      If length = 0 Then

        Return String.Empty

      End If

      ' A negative length returns the whole text. With "abcdef", length 3 gives "abc" and length
      ' 10 gives "abcdef".
      If length < 0 OrElse copy.Length <= length Then

        Return copy

      End If

      Return copy.Substring(0, length)

    End Function

    ''' <summary>
    ''' Determines if the specified version is the default, or "null" version.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function IsEmpty(ByVal v As Version) As Boolean

      Dim o As New Version

      Return o.Equals(v)

    End Function

    ''' <summary>
    ''' Gets the number of items in the collection.
    ''' </summary>
    ''' <param name="source">The collection or container.</param>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function Count(ByVal source As System.Collections.IEnumerable) As Integer

      If source Is Nothing Then

        ExceptionHelper.ThrowNullObjectArgumentNullException("source", GetType(System.Collections.IEnumerable))

      End If

      ' ICollection reports Count without enumerating. Any other source is walked to the end, so
      ' an endless sequence never returns.
      Dim c As System.Collections.ICollection = TryCast(source, System.Collections.ICollection)

      If Not c Is Nothing Then

        Return c.Count()

      End If

      Dim i As Integer = 0
      Dim e As System.Collections.IEnumerator = Nothing
      Try

        e = source.GetEnumerator()
        While e.MoveNext()

          i += 1

        End While

        Return i

      Finally

        ' The non-generic IEnumerator does not require IDisposable, but the object may implement
        ' it. e is still Nothing if GetEnumerator threw.
        Dim disposableEnumerator As System.IDisposable = TryCast(e, System.IDisposable)

        If Not disposableEnumerator Is Nothing Then

          disposableEnumerator.Dispose()

        End If

      End Try

    End Function

    ''' <summary>
    ''' Appends the items to the target collection.
    ''' </summary>
    ''' <param name="target">The collection that the <c>items</c> get added to.</param>
    ''' <param name="items">The collection of items to be added to the <c>target</c> collection.</param>
    <System.Runtime.CompilerServices.Extension()> _
    Public Sub AddRange(ByVal target As System.Collections.IList, ByVal items As System.Collections.IEnumerable)

      If target Is Nothing Then

        ExceptionHelper.ThrowNullObjectArgumentNullException("target", GetType(System.Collections.ICollection))

      End If

      ' A Nothing items is ignored, unlike a Nothing target.
      If items Is Nothing Then

        Return

      End If

      Dim iter As Object
      Dim enumerator As System.Collections.IEnumerator = Nothing
      Try

        enumerator = items.GetEnumerator()

        While enumerator.MoveNext()
          iter = enumerator.Current

          target.Add(iter)

        End While

      Finally

        If TypeOf enumerator Is System.IDisposable Then

          TryCast(enumerator, System.IDisposable).Dispose()

        End If

      End Try

    End Sub

    ''' <summary>
    ''' Appends the items to the target collection.
    ''' </summary>
    ''' <param name="target">The collection that the <c>items</c> get added to.</param>
    ''' <param name="items">The collection of items to be added to the <c>target</c> collection.</param>
    ''' <remarks>This extension method acts very similarly to adding a list of items to another list.</remarks>
    <System.Runtime.CompilerServices.Extension()> _
    Public Sub AddRange(Of T)(ByVal target As System.Collections.Generic.ICollection(Of T), ByVal items As System.Collections.Generic.IEnumerable(Of T))

      If target Is Nothing Then

        ExceptionHelper.ThrowNullObjectArgumentNullException("target", GetType(System.Collections.Generic.ICollection(Of T)))

      End If

      If items Is Nothing Then

        Return

      End If

      ' Linq Count uses ICollection(Of T).Count when items implements it. Otherwise it walks items
      ' once before the adding pass.
      If System.Linq.Enumerable.Count(items) = 0 Then

        Return

      End If

      'Get the list into the buffer...
      Dim l As System.Collections.Generic.List(Of T) = TryCast(target, System.Collections.Generic.List(Of T))

      ' A List(Of T) target takes all items in one AddRange call.
      If Not l Is Nothing Then

        l.AddRange(items)

        Return

      End If

      Dim iter As T
      Dim enumerator As System.Collections.Generic.IEnumerator(Of T) = Nothing
      Try

        enumerator = items.GetEnumerator()

        While enumerator.MoveNext()

          iter = enumerator.Current

          target.Add(iter)

        End While

      Finally

        ' A generic enumerator is always IDisposable. It is Nothing only if GetEnumerator threw.
        If Not enumerator Is Nothing Then
          enumerator.Dispose()
        End If

      End Try

    End Sub

    ''' <summary>
    ''' Converts the target collection into an array
    ''' </summary>
    ''' <param name="target">The collection to convert to an array.</param>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function ToArray(ByVal target As System.Collections.IList) As Object()

      If target Is Nothing Then

        ExceptionHelper.ThrowNullObjectArgumentNullException("target", GetType(System.Collections.ICollection))

      End If

      Dim list As System.Collections.ArrayList = TryCast(target, System.Collections.ArrayList)

      If Not list Is Nothing Then

        Return list.ToArray()

      End If

      ' Lists other than ArrayList get an Object array of exactly target.Count slots, filled from
      ' index 0 by CopyTo.
      Dim a As Object() = CType(Array.CreateInstance(GetType(Object), target.Count), Object())

      target.CopyTo(a, 0)

      Return a

    End Function

  End Module

End Namespace
