Imports System.Security.Permissions
Imports System.Text.RegularExpressions
Imports System.Diagnostics.CodeAnalysis

Namespace RALVELIX.Common
    ''' <summary>
    ''' Only static helpers live here, and the private constructor prevents instances.
    ''' DebuggerNonUserCode makes the debugger treat these frames as non-user code. Under Just My
    ''' Code, a break on the thrown exception therefore lands in the caller that asked for it.
    ''' </summary>
    <DebuggerNonUserCode()> _
    Public NotInheritable Class ExceptionHelper

#Region " Interface Properties "

#End Region

#Region " Constructors and Dispose "

        ''' <summary>
        '''     Hides the default constructor.
        ''' </summary>
        ''' <remarks>
        '''     This class cannot be instantiated.
        ''' </remarks>
        Private Sub New()
            ' no op
        End Sub

#End Region

#Region " Interface Methods "

        ''' <summary>
        '''     Enumerates the names of all generic interface parameters.
        ''' </summary>
        ''' <param name="type">The type to query.</param>
        ''' <returns>Enumerates the names of all generic interface parameters.</returns>
        <DebuggerNonUserCode()> _
        Private Shared Function GetGenericTypeNames(ByVal type As System.Type) As String()
            ' Collects the full name of each generic argument. A non-generic type has no arguments
            ' and yields an empty array.
            Dim list As New List(Of String)()

            Dim args As Type() = type.GetGenericArguments()

            If (args IsNot Nothing) Then
                For Each arg As Type In args
                    ' Type.ToString gives the namespace-qualified name. For example, IList(Of
                    ' String) adds "System.String".
                    list.Add(arg.ToString())
                Next
            End If

            Return list.ToArray()
        End Function

        ''' <summary>
        '''     Gets the message to throw for the None Object Exceptions.
        ''' </summary>
        ''' <param name="argumentName">
        '''     The name of the argument or variable that was thought
        '''     to not be null but was.
        ''' </param>
        ''' <param name="type">
        '''     The type of the variable that the parameter is supposed to be.
        ''' </param>
        ''' <returns>A string that contains the message text.</returns>
        <DebuggerNonUserCode()> _
        Private Shared Function GetNullObjectExceptionMessage( _
         ByVal argumentName As String, _
         ByVal type As Type) As String
            ' Every branch below assigns the message, so this empty starting value is never
            ' returned.
            Dim nullMessage As String = String.Empty

            ' Example: "System.String[]" is reported as "System.String". Only one trailing "[]" is
            ' removed, so "System.Int32[][]" is reported as "System.Int32[]".
            If (type.IsArray) Then
                nullMessage = String.Format( _
                 My.Application.Culture, _
                 My.Resources.MustBeValidArrayOfType, _
                 argumentName, _
                 StripArrayTypeSuffix(type.ToString()))

            ElseIf (type.IsInterface AndAlso type.IsGenericType) Then
                ' This branch must stay ahead of the plain IsInterface test. A generic interface
                ' also satisfies IsInterface and would otherwise lose its argument list.
                Dim genericArguments As String() = GetGenericTypeNames(type)
                ' Example: IDictionary(Of String, Int32) joins to "System.String, System.Int32".
                ' That text is format item {2}, and the stripped name
                ' "System.Collections.Generic.IDictionary" is item {1}.
                Dim genericTypeNames As String = Join(genericArguments, ", ")

                nullMessage = String.Format( _
                 My.Application.Culture, _
                 My.Resources.MustBeValidGenericInterfaceObject, _
                 argumentName, _
                 StripGenericTypeSuffix(type.ToString()), _
                 genericTypeNames)

            ElseIf (type.IsInterface) Then
                ' For a non-generic interface the Type itself is formatted, which prints its full
                ' name.
                nullMessage = String.Format( _
                 My.Application.Culture, _
                 My.Resources.MustBeValidInterfaceObject, _
                 argumentName, _
                 type)

            ElseIf (type.IsGenericType) Then
                ' Generic classes and structures land here. For example, List(Of Int32) gives
                ' "System.Collections.Generic.List" and "System.Int32".
                Dim genericArguments As String() = GetGenericTypeNames(type)
                Dim genericTypeNames As String = Join(genericArguments, ", ")

                nullMessage = String.Format( _
                 My.Application.Culture, _
                 My.Resources.MustBeValidGenericObject, _
                 argumentName, _
                 StripGenericTypeSuffix(type.ToString()), _
                 genericTypeNames)

            Else
                ' Everything else lands here, including non-generic classes and structures.
                nullMessage = String.Format( _
                 My.Application.Culture, _
                 My.Resources.MustBeValidObjectMessage, _
                 argumentName, _
                 type)

            End If

            Return nullMessage
        End Function

        ''' <summary>
        '''     Strips the array type suffix from the array type name.
        ''' </summary>
        ''' <param name="arrayType">
        '''     A fully qualified array type name, i.e. <c>MyLib.MyItem[]</c>.
        ''' </param>
        ''' <returns>
        '''     The fully qualified type name of the contained types, i.e.
        '''     <c>MyLib.MyItem</c>.
        ''' </returns>
        <DebuggerNonUserCode()> _
        Private Shared Function StripArrayTypeSuffix(ByVal arrayType As String) As String
            ' An empty name throws ArgumentException before the regex runs.
            If (String.IsNullOrEmpty(arrayType) = True) Then
                ThrowCannotBeNullOrEmptyStringArgumentException("arrayType")
            End If

            ' The pattern is anchored at the end, so only a final "[]" is removed and brackets
            ' elsewhere are kept.
            Dim regex As New Regex("\[\]$")

            Return regex.Replace(arrayType, String.Empty)
        End Function

        ''' <summary>
        '''     Strips the generic suffix from the generic type name.
        ''' </summary>
        ''' <param name="genericType">
        '''     A fully qualified generic type name, i.e. <c>MyLib.MyItem\`2</c>.
        ''' </param>
        ''' <returns>
        '''     The fully qualified type name of the contained types, i.e.
        '''     <c>MyLib.MyItem</c>.
        ''' </returns>
        <DebuggerNonUserCode()> _
        Private Shared Function StripGenericTypeSuffix( _
         ByVal genericType As String) As String
            If (String.IsNullOrEmpty(genericType) = True) Then
                ThrowCannotBeNullOrEmptyStringArgumentException("genericType")
            End If

            ' Removes everything from the first backtick to the end, which drops both the arity
            ' and the bracketed argument list. For example,
            ' "System.Collections.Generic.Dictionary`2[System.String,System.Int32]" becomes
            ' "System.Collections.Generic.Dictionary".
            Dim regex As New Regex("`.*$")

            Return regex.Replace(genericType, String.Empty)
        End Function

        ''' <summary>
        '''     Throws a <see cref="ArgumentOutOfRangeException" /> for values that
        '''     cannot be negative.
        ''' </summary>
        ''' <param name="argumentName">
        '''     The name of the argument that was thought
        '''     to not be negative.
        ''' </param>
        <DebuggerNonUserCode()> _
        Public Shared Sub ThrowCannotBeNegativeArgumentOutOfRangeException( _
         ByVal argumentName As String)
            ' An empty argumentName throws ArgumentException about argumentName, so the caller
            ' gets that exception instead of ArgumentOutOfRangeException. Every public helper
            ' below that checks argumentName this way behaves the same.
            If (String.IsNullOrEmpty(argumentName) = True) Then
                ThrowCannotBeNullOrEmptyStringArgumentException("argumentName")
            End If

            Dim message As String = String.Format( _
             My.Application.Culture, _
             My.Resources.CannotBeNegativeMessage, _
             argumentName)

            ' ArgumentOutOfRangeException takes the parameter name first and the message second,
            ' the reverse of ArgumentException.
            Throw New ArgumentOutOfRangeException(argumentName, message)
        End Sub

        ''' <summary>
        '''     Throws an <see cref="InvalidOperationException" /> for values that
        '''     cannot be negative.
        ''' </summary>
        ''' <param name="argumentName">
        '''     The name of the argument that was thought
        '''     to not be negative.
        ''' </param>
        <DebuggerNonUserCode()> _
        Public Shared Sub ThrowCannotBeNegativeInvalidOperationException( _
         ByVal argumentName As String)
            If (String.IsNullOrEmpty(argumentName) = True) Then
                ThrowCannotBeNullOrEmptyStringArgumentException("argumentName")
            End If

            ' This uses the same message resource as the ArgumentOutOfRangeException variant.
            Dim message As String = String.Format( _
             My.Application.Culture, _
             My.Resources.CannotBeNegativeMessage, _
             argumentName)

            ' InvalidOperationException carries no parameter name, so the name appears only inside
            ' the message text.
            Throw New InvalidOperationException(message)
        End Sub

        ''' <summary>
        '''     Throws an <see cref="ArgumentException" /> for strings that
        '''     cannot be empty or null.
        ''' </summary>
        ''' <param name="argumentName">
        '''     The name of the argument or variable that was thought
        '''     to not be null or empty.
        ''' </param>
        ''' <remarks>
        '''     If the value of this method was to throw this method does not
        '''     return.
        ''' </remarks>
        <DebuggerNonUserCode()> _
        Public Shared Sub ThrowCannotBeNullOrEmptyStringArgumentException( _
         ByVal argumentName As String)
            ' This calls itself with the literal "argumentName", which is never empty, so the
            ' recursion stops after one level.
            If (String.IsNullOrEmpty(argumentName) = True) Then
                ThrowCannotBeNullOrEmptyStringArgumentException("argumentName")
            End If

            Dim message As String = String.Format( _
             My.Application.Culture, _
             My.Resources.CannotBeNullOrEmptyStringMessage, _
             argumentName)

            ' ArgumentException takes the message first and the parameter name second.
            Throw New ArgumentException(message, argumentName)
        End Sub

        ''' <summary>
        '''     Throws an <see cref="InvalidOperationException" /> for strings that
        '''     cannot be empty or null.
        ''' </summary>
        ''' <param name="argumentName">
        '''     The name of the argument or variable that was thought
        '''     to not be null or empty.
        ''' </param>
        ''' <remarks>
        '''     If the value of this method was to throw this method does not
        '''     return.
        ''' </remarks>
        <DebuggerNonUserCode()> _
        Public Shared Sub ThrowCannotBeNullOrEmptyStringInvalidOperationException( _
         ByVal argumentName As String)
            If (String.IsNullOrEmpty(argumentName) = True) Then
                ThrowCannotBeNullOrEmptyStringArgumentException("argumentName")
            End If

            Dim message As String = String.Format( _
             My.Application.Culture, _
             My.Resources.CannotBeNullOrEmptyStringMessage, _
             argumentName)

            ' The message text matches the ArgumentException variant, but no ParamName is set.
            Throw New InvalidOperationException(message)
        End Sub

        ''' <summary>
        '''     Throws an <see cref="IndexOutOfRangeException" /> with a 
        '''     standard message for the object when an index is out of range
        '''     of a collection.
        ''' </summary>
        ''' <param name="argumentName">The name of the argument.</param>
        <SuppressMessage("Microsoft.Usage", _
                         "CA2201:DoNotRaiseReservedExceptionTypes", _
                         Justification:="This is the correct exception to throw.")> _
        <DebuggerNonUserCode()> _
        Public Shared Sub ThrowCollectionArgumentOutOfRangeException(ByVal argumentName As String)
            If (String.IsNullOrEmpty(argumentName) = True) Then
                ThrowCannotBeNullOrEmptyStringArgumentException("argumentName")
            End If

            Dim message As String = String.Format( _
             My.Application.Culture, _
             My.Resources.CollectionIndexOutOfRangeException, _
             argumentName)

            ' IndexOutOfRangeException has no ParamName, so argumentName reaches the caller only
            ' inside the formatted message.
            Throw New IndexOutOfRangeException(message)
        End Sub

        ''' <summary>
        '''     Throws an <see cref="ArgumentException" /> with a 
        '''     standard message for the object cannot be empty.
        ''' </summary>
        ''' <param name="argumentName">
        '''     The name of the argument or variable that was thought
        '''     to not be null but was.
        ''' </param>
        <DebuggerNonUserCode()> _
        Public Shared Sub ThrowCollectionCannotBeEmptyArgumentException( _
         ByVal argumentName As String)
            If (String.IsNullOrEmpty(argumentName)) Then
                ThrowCannotBeNullOrEmptyStringArgumentException("argumentName")
            End If

            Dim message As String = String.Format( _
             My.Application.Culture, _
             My.Resources.CannotBeEmptyCollection, _
             argumentName)

            ' Nothing here inspects a collection. The caller has already decided it is empty, and
            ' this only builds and throws the exception.
            Throw New ArgumentException(message, argumentName)
        End Sub

        ''' <summary>
        '''     Throws an <see cref="InvalidOperationException" /> with a 
        '''     standard message for the object cannot be empty.
        ''' </summary>
        ''' <param name="argumentName">
        '''     The name of the argument or variable that was thought
        '''     to not be null but was.
        ''' </param>
        <SuppressMessage("Microsoft.Usage", _
                         "CA2201:DoNotRaiseReservedExceptionTypes", _
                         Justification:="Used in an appropriate mannor.")> _
        <DebuggerNonUserCode()> _
        Public Shared Sub ThrowCollectionCannotBeEmptyInvalidOperation( _
         ByVal argumentName As String)
            If (String.IsNullOrEmpty(argumentName)) Then
                ThrowCannotBeNullOrEmptyStringArgumentException("argumentName")
            End If

            Dim message As String = String.Format( _
             My.Application.Culture, _
             My.Resources.CannotBeEmptyCollection, _
             argumentName)

            Throw New InvalidOperationException(message)
        End Sub

        ''' <summary>
        '''     Throws an <see cref="IndexOutOfRangeException" /> for the 
        '''     <b>index</b> object when an index is out of range of a collection.
        ''' </summary>
        <SuppressMessage("Microsoft.Usage", _
                         "CA2201:DoNotRaiseReservedExceptionTypes", _
                         Justification:="Used in an appropriate mannor.")> _
        <DebuggerNonUserCode()> _
        Public Shared Sub ThrowCollectionIndexOutOfRangeException()
            Dim message As String

            ' The argument name is fixed to "index", so this takes no parameters and cannot fail
            ' name validation.
            message = String.Format( _
             My.Application.Culture, _
             My.Resources.CollectionIndexOutOfRangeException, _
             "index")

            Throw New IndexOutOfRangeException(message)
        End Sub

        ''' <summary>
        '''     Throws an <see cref="ArgumentException" /> for a collection
        '''     that needs to contain a set of specified elements.
        ''' </summary>
        ''' <param name="argumentName">The name of the argument.</param>
        ''' <param name="length">The number of objects that need to be contained 
        '''     for the add to properly complete.</param>
        ''' <remarks>
        '''     If the value of this method was to throw this method does not
        '''     return.
        ''' </remarks>
        <DebuggerNonUserCode()> _
        Public Shared Sub ThrowCollectionMustContainXObjectsArgumentException( _
         ByVal argumentName As String, _
         ByVal length As Integer)

            If (String.IsNullOrEmpty(argumentName) = True) Then
                ThrowCannotBeNullOrEmptyStringArgumentException("argumentName")
            End If

            ' length is not checked, so zero or negative counts are formatted exactly as given.
            Dim message As String = String.Format( _
             My.Application.Culture, _
             My.Resources.CollectionMustContainXObjects, _
             argumentName, _
             length)

            Throw New ArgumentException(message, argumentName)
        End Sub

        ''' <summary>
        '''     Throws an <see cref="InvalidOperationException" /> for a collection
        '''     that needs to contain a set of specified elements.
        ''' </summary>
        ''' <param name="argumentName">The name of the argument.</param>
        ''' <param name="length">The number of objects that need to be contained 
        '''     for the add to properly complete.</param>
        ''' <remarks>
        '''     If the value of this method was to throw this method does not
        '''     return.
        ''' </remarks>
        <DebuggerNonUserCode()> _
        Public Shared Sub ThrowCollectionMustContainXObjectsInvalidOperationException( _
         ByVal argumentName As String, _
         ByVal length As Integer)

            If (String.IsNullOrEmpty(argumentName) = True) Then
                ThrowCannotBeNullOrEmptyStringArgumentException("argumentName")
            End If

            Dim message As String = String.Format( _
             My.Application.Culture, _
             My.Resources.CollectionMustContainXObjects, _
             argumentName, _
             length)

            Throw New InvalidOperationException(message)
        End Sub

        ''' <summary>
        '''     Throws an <see cref="ArgumentException" /> indicating that
        '''     a key was already present in the collection and cannot be added
        '''     again.
        ''' </summary>
        ''' <param name="argumentName">The name of the argument.</param>
        ''' <remarks>
        '''     If the value of this method was to throw this method does not
        '''     return.
        ''' </remarks>
        <DebuggerNonUserCode()> _
        Public Shared Sub ThrowDuplicateKeyArgumentException( _
         ByVal argumentName As String)

            If (String.IsNullOrEmpty(argumentName) = True) Then
                ThrowCannotBeNullOrEmptyStringArgumentException("argumentName")
            End If

            ' The resource message is used unformatted. argumentName only sets ParamName and does
            ' not appear in the text.
            Throw New ArgumentException( _
             My.Resources.DuplicateKeyMessage, _
             argumentName)
        End Sub

        ''' <summary>
        '''     Throws an <see cref="InvalidOperationException" /> indicating that
        '''     a key was already present in the collection and cannot be added
        '''     again.
        ''' </summary>
        ''' <remarks>
        '''     If the value of this method was to throw this method does not
        '''     return.
        ''' </remarks>
        <DebuggerNonUserCode()> _
        Public Shared Sub ThrowDuplicateKeyInvalidOperationException()
            ' No argument name is available here, so the message is the bare resource text.
            Throw New InvalidOperationException(My.Resources.DuplicateKeyMessage)
        End Sub

        ''' <summary>
        '''     Throws an <see cref="ArgumentException" /> for an item that is
        '''     not of the expected type.
        ''' </summary>
        ''' <param name="argumentName">The name of the argument.</param>
        ''' <param name="type">The type that the item was expected to be.</param>
        ''' <remarks>
        '''     If the value of this method was to throw this method does not
        '''     return.
        ''' </remarks>
        <DebuggerNonUserCode()> _
        Public Shared Sub ThrowExpectingTypeArgumentException( _
         ByVal argumentName As String, _
         ByVal type As System.Type)

            ' Unlike most helpers here, an empty name is replaced with the resource ValueText
            ' rather than rejected.
            If (String.IsNullOrEmpty(argumentName) = True) Then
                argumentName = My.Resources.ValueText
            End If

            ' A null type throws ArgumentNullException for "type" before the message is built,
            ' because type.ToString below needs an instance.
            If (type Is Nothing) Then
                ThrowNullObjectArgumentNullException("type", GetType(System.Type))
            End If

            Dim message As String = String.Format( _
             My.Application.Culture, _
             My.Resources.ExpectingTypeException, _
             argumentName, _
             type.ToString())

            Throw New ArgumentException(message, argumentName)
        End Sub

        ''' <summary>
        '''     Throws an <see cref="InvalidOperationException" /> message.
        ''' </summary>
        ''' <param name="message">The message to be thrown.</param>
        <DebuggerNonUserCode()> _
        Public Shared Sub ThrowInvalidOperationException(ByVal message As String)
            ' An empty message is rejected with ArgumentException, so callers must pass real text.
            If (String.IsNullOrEmpty(message) = True) Then
                ThrowCannotBeNullOrEmptyStringArgumentException("message")
            End If

            Throw New InvalidOperationException(message)
        End Sub

        ''' <summary>
        '''     Throws an <see cref="ArgumentException" /> indicating that
        '''     a item was not present in the collection.
        ''' </summary>
        ''' <param name="argumentName">
        '''     The name of the argument that must be in the collection
        '''     but is not.
        ''' </param>
        ''' <remarks>        
        '''     If the value of this method was to throw this method does not
        '''     return.
        ''' </remarks>
        <DebuggerNonUserCode()> _
        Public Shared Sub ThrowItemNotInCollectionArgumentException( _
         ByVal argumentName As String)
            If (String.IsNullOrEmpty(argumentName) = True) Then
                ThrowCannotBeNullOrEmptyStringArgumentException("argumentName")
            End If

            ' This follows the duplicate-key pattern: fixed resource text, with argumentName only
            ' in ParamName.
            Throw New ArgumentException( _
             My.Resources.ItemNotInCollectionMessage, _
             argumentName)
        End Sub

        ''' <summary>
        '''     Throws an <see cref="InvalidOperationException" /> indicating that
        '''     a item was not present in the collection.
        ''' </summary>
        ''' <remarks>        
        '''     If the value of this method was to throw this method does not
        '''     return.
        ''' </remarks>
        <DebuggerNonUserCode()> _
        Public Shared Sub ThrowItemNotInCollectionInvalidOperationException()
            Throw New InvalidOperationException(My.Resources.ItemNotInCollectionMessage)
        End Sub

        ''' <summary>
        '''     Throws an <see cref="ArgumentOutOfRangeException" /> for values that
        '''     must be greater than zero.
        ''' </summary>
        ''' <param name="argumentName">The name of the argument.</param>
        <DebuggerNonUserCode()> _
        Public Shared Sub ThrowMustBeGreaterThanZeroArgumentOutOfRangeException( _
         ByVal argumentName As String)
            If (String.IsNullOrEmpty(argumentName) = True) Then
                ThrowCannotBeNullOrEmptyStringArgumentException("argumentName")
            End If

            Dim message As String = String.Format( _
             My.Application.Culture, _
             My.Resources.MustBeGreaterThenZeroMessage, _
             argumentName)

            ' The parameter name comes first, as in the other ArgumentOutOfRangeException helpers.
            Throw New ArgumentOutOfRangeException(argumentName, message)
        End Sub

        ''' <summary>
        '''     Throws an <see cref="ArgumentException" /> for types that
        '''     must be interfaces.
        ''' </summary>
        ''' <param name="argumentName">The name of the argument.</param>
        ''' <remarks>
        '''     If the value of this method was to throw this method does not
        '''     return.
        ''' </remarks>
        <DebuggerNonUserCode()> _
        Public Shared Sub ThrowMustBeInterfaceArgumentException( _
         ByVal argumentName As String)
            If (String.IsNullOrEmpty(argumentName) = True) Then
                ThrowCannotBeNullOrEmptyStringArgumentException("argumentName")
            End If

            Dim message As String = String.Format( _
             My.Application.Culture, _
             My.Resources.MustBeInterfaceType, _
             argumentName)

            Throw New ArgumentException(message, argumentName)
        End Sub

        ''' <summary>
        '''     Throws a <see cref="NotSupportedException" /> with an
        '''     empty message.
        ''' </summary>
        ''' <remarks>
        '''     If the value of this method was to throw this method does not
        '''     return.
        ''' </remarks>
        <DebuggerNonUserCode()> _
        Public Shared Sub ThrowNotSupportedException()
            ' Passes an empty string to the one-argument overload. That overload does not validate
            ' its message, unlike ThrowInvalidOperationException.
            ThrowNotSupportedException(String.Empty)
        End Sub

        ''' <summary>
        '''     Throws a <see cref="NotSupportedException" /> with 
        '''     a custom message.
        ''' </summary>
        ''' <param name="message">The Message to indicate the error.</param>
        <DebuggerNonUserCode()> _
        Public Shared Sub ThrowNotSupportedException(ByVal message As String)
            Throw New NotSupportedException(message)
        End Sub

        ''' <summary>
        '''     Throws an <see cref="ArgumentNullException" /> for objects that
        '''     cannot be null.
        ''' </summary>
        ''' <param name="argumentName">
        '''     The name of the argument or variable that was thought
        '''     to not be null but was.
        ''' </param>
        ''' <param name="type">
        '''     The type of the variable that the parameter is supposed to be.
        ''' </param>
        ''' <remarks>
        '''     If the value of this method was to throw this method does not
        '''     return.
        ''' </remarks>
        <DebuggerNonUserCode()> _
        Public Shared Sub ThrowNullObjectArgumentNullException( _
         ByVal argumentName As String, _
         ByVal type As System.Type)

            ' Routes through the generic helper, so the message wording matches the
            ' InvalidOperationException variant.
            ThrowNullObjectException(Of ArgumentNullException)(argumentName, type)
        End Sub

        ''' <summary>
        '''     Throws an <see cref="ArgumentNullException" /> when <paramref name="value" /> is
        '''     Nothing.
        ''' </summary>
        <DebuggerNonUserCode()> _
        Public Shared Sub ThrowIfObjectNull( _
         ByVal value As Object, _
         ByVal argumentName As String, _
         ByVal type As System.Type)

            If value Is Nothing Then
                ThrowNullObjectArgumentNullException(argumentName, type)
            End If
        End Sub

        ''' <summary>
        '''     Throws an exception for a null object.
        ''' </summary>
        ''' <typeparam name="E">The exception to be thrown.</typeparam>
        ''' <param name="argumentName">
        '''     The name of the argument or variable that was thought
        '''     to not be null but was.
        ''' </param>
        ''' <param name="type">
        '''     The type of the variable that the parameter is supposed to be.
        ''' </param>
        <DebuggerNonUserCode()> _
        Private Shared Sub ThrowNullObjectException(Of E As Exception)( _
         ByVal argumentName As String, _
         ByVal type As System.Type)

            ' An empty name falls back to ValueText, so the null-object helpers never reject their
            ' name argument.
            If (String.IsNullOrEmpty(argumentName) = True) Then
                argumentName = My.Resources.ValueText
            End If

            If (type Is Nothing) Then
                ' The nested call passes a non-null Type, so it reaches its throw instead of
                ' looping.
                ThrowNullObjectArgumentNullException("type", GetType(System.Type))
            End If

            Dim message As String = GetNullObjectExceptionMessage( _
             argumentName, _
             type)

            ' This matches the exact type of E. A subclass such as ArgumentOutOfRangeException
            ' does not match the ArgumentException case and falls through to Case Else.
            Select Case GetType(E)
                Case GetType(ArgumentNullException)
                    ' ArgumentNullException expects the parameter name before the message, the
                    ' opposite order from the ArgumentException case below.
                    Throw DirectCast(Activator.CreateInstance( _
                     GetType(E), _
                     argumentName, _
                     message), E)
                Case GetType(ArgumentException)
                    Throw DirectCast(Activator.CreateInstance( _
                     GetType(E), _
                     message, _
                     argumentName), E)
                Case Else
                    ' Activator.CreateInstance looks for a constructor taking one String. An E
                    ' without one throws MissingMethodException instead of E.
                    Throw DirectCast(Activator.CreateInstance( _
                     GetType(E), _
                     message), E)
            End Select

        End Sub

        ''' <summary>
        '''     Throws an <see cref="InvalidOperationException" /> for objects that
        '''     cannot be null.
        ''' </summary>
        ''' <param name="type">
        '''     The type of the variable that the parameter is supposed to be.
        ''' </param>
        ''' <remarks>
        '''     If the value of this method was to throw this method does not
        '''     return.
        ''' </remarks>
        <DebuggerNonUserCode()> _
        Public Shared Sub ThrowNullObjectInvalidOperationException(ByVal type As System.Type)
            ' The empty name is turned into ValueText inside ThrowNullObjectException.
            ThrowNullObjectInvalidOperationException(String.Empty, type)
        End Sub

        ''' <summary>
        '''     Throws an <see cref="InvalidOperationException" /> for objects that
        '''     cannot be null.
        ''' </summary>
        ''' <param name="argumentName">
        '''     The name of the argument or variable that was thought
        '''     to not be null but was.
        ''' </param>
        ''' <param name="type">
        '''     The type of the variable that the parameter is supposed to be.
        ''' </param>
        ''' <remarks>
        '''     If the value of this method was to throw this method does not
        '''     return.
        ''' </remarks>
        <DebuggerNonUserCode()> _
        Public Shared Sub ThrowNullObjectInvalidOperationException( _
         ByVal argumentName As String, _
         ByVal type As System.Type)

            ThrowNullObjectException(Of InvalidOperationException)(argumentName, type)
        End Sub

        ''' <summary>
        '''     Throws an <see cref="ArgumentOutOfRangeException" /> for values
        '''     that must be within a specific range.
        ''' </summary>
        ''' <param name="argumentName">The name of the argument.</param>
        ''' <param name="lowerBounds">The lower bounds of the number.</param>
        ''' <param name="upperBounds">The upper bounds of the number.</param>
        ''' <remarks>
        '''     If the value of this method was to throw this method does not
        '''     return.
        ''' </remarks>
        <DebuggerNonUserCode()> _
        Public Shared Sub ThrowNumericArgumentOutOfRangeException( _
         ByVal argumentName As String, _
         ByVal lowerBounds As Double, _
         ByVal upperBounds As Double)
            If (String.IsNullOrEmpty(argumentName) = True) Then
                ThrowCannotBeNullOrEmptyStringArgumentException("argumentName")
            End If

            ' The bounds are Doubles formatted with the application culture, so 2.5 may appear as
            ' "2,5" in a culture with a decimal comma. Nothing here compares a value against the
            ' bounds; the caller has already decided it is out of range.
            Dim message As String = String.Format( _
            My.Application.Culture, _
            My.Resources.MustBeBetweenAandB, _
            argumentName, _
            lowerBounds, _
            upperBounds)

            Throw New ArgumentOutOfRangeException(argumentName, message)
        End Sub

        ''' <summary>
        '''     Throws an <see cref="InvalidOperationException" /> for values
        '''     that must be within a specific range.
        ''' </summary>
        ''' <param name="argumentName">The name of the argument.</param>
        ''' <param name="lowerBounds">The lower bounds of the number.</param>
        ''' <param name="upperBounds">The upper bounds of the number.</param>
        ''' <remarks>
        '''     If the value of this method was to throw this method does not
        '''     return.
        ''' </remarks>
        <DebuggerNonUserCode()> _
        Public Shared Sub ThrowNumericInvalidOperationException( _
         ByVal argumentName As String, _
         ByVal lowerBounds As Double, _
         ByVal upperBounds As Double)
            If (String.IsNullOrEmpty(argumentName) = True) Then
                ThrowCannotBeNullOrEmptyStringArgumentException("argumentName")
            End If

            Dim message As String = String.Format( _
             My.Application.Culture, _
             My.Resources.MustBeBetweenAandB, _
             argumentName, _
             lowerBounds, _
             upperBounds)

            Throw New InvalidOperationException(message)
        End Sub

        ''' <summary>
        '''     Throws an <see cref="InvalidOperationException" /> indicating that
        '''     an object is set to read only.
        ''' </summary>
        ''' <remarks>
        '''     If the value of this method was to throw this method does not
        '''     return.
        ''' </remarks>
        <DebuggerNonUserCode()> _
        Public Shared Sub ThrowReadOnlyObjectInvalidOperationException()
            ' The message is fixed resource text with no argument name.
            Throw New InvalidOperationException(My.Resources.ReadonlyMessage)
        End Sub

        ''' <summary>
        '''     Throws an <see cref="ArgumentException" /> for strings that
        '''     must be a length of a specific value.
        ''' </summary>
        ''' <param name="argumentName">The name of the argument.</param>
        ''' <param name="length">The length that the value must be.</param>
        <DebuggerNonUserCode()> _
        Public Shared Sub ThrowStringMustBeXCharactersArgumentException( _
         ByVal argumentName As String, _
         ByVal length As Integer)

            If (String.IsNullOrEmpty(argumentName) = True) Then
                ThrowCannotBeNullOrEmptyStringArgumentException("argumentName")
            End If

            ' length is not validated and is formatted as given.
            Dim message As String = String.Format( _
             My.Application.Culture, _
             My.Resources.StringMustBeXCharactersMessage, _
             argumentName, _
             length)

            Throw New ArgumentException(message, argumentName)
        End Sub

        ''' <summary>
        '''     Throws an <see cref="InvalidOperationException" /> for strings that
        '''     must be a length of a specific value.
        ''' </summary>
        ''' <param name="argumentName">The name of the argument.</param>
        ''' <param name="length">The length that the value must be.</param>
        <DebuggerNonUserCode()> _
        Public Shared Sub ThrowStringMustBeXCharactersInvalidOperationException( _
         ByVal argumentName As String, _
         ByVal length As Integer)

            ' Unlike its ArgumentException counterpart, this replaces an empty name with ValueText
            ' rather than rejecting it.
            If (String.IsNullOrEmpty(argumentName) = True) Then
                argumentName = My.Resources.ValueText
            End If

            Dim message As String = String.Format( _
             My.Application.Culture, _
             My.Resources.StringMustBeXCharactersMessage, _
             argumentName, _
             length)

            Throw New InvalidOperationException(message)
        End Sub

        ''' <summary>
        '''     Throws an <see cref="ArgumentException" /> for strings that
        '''     must not exceed a certain character limit.
        ''' </summary>
        ''' <param name="argumentName">The name of the argument.</param>
        ''' <param name="characterLimit">The character limit of the string.</param>
        <DebuggerNonUserCode()> _
        Public Shared Sub ThrowStringMustBeXCharactersOrLessArgumentException( _
         ByVal argumentName As String, _
         ByVal characterLimit As Integer)

            If (String.IsNullOrEmpty(argumentName) = True) Then
                ThrowCannotBeNullOrEmptyStringArgumentException("argumentName")
            End If

            ' characterLimit is not validated and is formatted as given.
            Dim message As String = String.Format( _
             My.Application.Culture, _
             My.Resources.StringMustBeXCharactersOrLessMessage, _
             argumentName, _
             characterLimit)

            Throw New ArgumentException(message, argumentName)
        End Sub

        ''' <summary>
        '''     Throws an <see cref="InvalidOperationException" /> for strings that
        '''     must not exceed a certain character limit.
        ''' </summary>
        ''' <param name="argumentName">The name of the argument.</param>
        ''' <param name="characterLimit">The character limit of the string.</param>
        <DebuggerNonUserCode()> _
        Public Shared Sub ThrowStringMustBeXCharactersOrLessInvalidOperationException( _
         ByVal argumentName As String, _
         ByVal characterLimit As Integer)

            If (String.IsNullOrEmpty(argumentName) = True) Then
                ThrowCannotBeNullOrEmptyStringArgumentException("argumentName")
            End If

            Dim message As String = String.Format( _
             My.Application.Culture, _
             My.Resources.StringMustBeXCharactersOrLessMessage, _
             argumentName, _
             characterLimit)

            Throw New InvalidOperationException(message)
        End Sub

        ''' <summary>
        '''     Throws an <see cref="ArgumentOutOfRangeException" /> for values that
        '''     must be a number or greater.
        ''' </summary>
        ''' <param name="argumentName">The name of the argument.</param>
        ''' <param name="lowerBounds">The number that the value is greater than.</param>
        <SuppressMessage("Microsoft.Naming", _
                         "CA1702:CompoundWordsShouldBeCasedCorrectly", _
                         MessageId:="XOr", _
                         Justification:="Correct casing.")> _
        <DebuggerNonUserCode()> _
        Public Shared Sub ThrowValueMustBeXOrGreaterArgumentOutOfRangeException( _
         ByVal argumentName As String, _
         ByVal lowerBounds As Double)

            If (String.IsNullOrEmpty(argumentName) = True) Then
                ThrowCannotBeNullOrEmptyStringArgumentException("argumentName")
            End If

            ' lowerBounds is formatted with the application culture, in the same way as the range
            ' helpers.
            Dim message As String = String.Format( _
             My.Application.Culture, _
             My.Resources.ValueMustBeXOrGreaterMessage, _
             argumentName, _
             lowerBounds)

            Throw New ArgumentOutOfRangeException(argumentName, message)
        End Sub

        ''' <summary>
        '''     Throws an <see cref="InvalidOperationException" /> for values that
        '''     must be a number or greater.
        ''' </summary>
        ''' <param name="argumentName">The name of the argument.</param>
        ''' <param name="lowerBounds">The number that the value is greater than.</param>
        <SuppressMessage("Microsoft.Naming", _
                         "CA1702:CompoundWordsShouldBeCasedCorrectly", _
                         MessageId:="XOr", _
                         Justification:="Correct casing.")> _
        <DebuggerNonUserCode()> _
        Public Shared Sub ThrowValueMustBeXOrGreaterInvalidOperationException( _
         ByVal argumentName As String, _
         ByVal lowerBounds As Double)

            If (String.IsNullOrEmpty(argumentName) = True) Then
                ThrowCannotBeNullOrEmptyStringArgumentException("argumentName")
            End If

            Dim message As String = String.Format( _
             My.Application.Culture, _
             My.Resources.ValueMustBeXOrGreaterMessage, _
             argumentName, _
             lowerBounds)

            Throw New InvalidOperationException(message)
        End Sub

        ''' <summary>
        '''     Throws an <see cref="ArgumentOutOfRangeException" /> for values that
        '''     must be a number or less.
        ''' </summary>
        ''' <param name="argumentName">The name of the argument.</param>
        ''' <param name="upperBounds">The number that the value is lower than.</param>
        <SuppressMessage("Microsoft.Naming", _
                         "CA1702:CompoundWordsShouldBeCasedCorrectly", _
                         MessageId:="XOr", _
                         Justification:="Correct casing.")> _
        <DebuggerNonUserCode()> _
        Public Shared Sub ThrowValueMustBeXOrLessArgumentOutOfRangeException( _
         ByVal argumentName As String, _
         ByVal upperBounds As Double)

            If (String.IsNullOrEmpty(argumentName) = True) Then
                ThrowCannotBeNullOrEmptyStringArgumentException("argumentName")
            End If

            Dim message As String = String.Format( _
             My.Application.Culture, _
             My.Resources.ValueMustBeXOrLessMessage, _
             argumentName, _
             upperBounds)

            Throw New ArgumentOutOfRangeException(argumentName, message)
        End Sub

        ''' <summary>
        '''     Throws an <see cref="InvalidOperationException" /> for values that
        '''     must be a number or less.
        ''' </summary>
        ''' <param name="argumentName">The name of the argument.</param>
        ''' <param name="upperBounds">The number that the value is lower than.</param>
        <DebuggerNonUserCode()> _
        <SuppressMessage("Microsoft.Naming", _
                         "CA1702:CompoundWordsShouldBeCasedCorrectly", _
                         MessageId:="XOr", _
                         Justification:="Correct casing.")> _
        Public Shared Sub ThrowValueMustBeXOrLessInvalidOperationException( _
         ByVal argumentName As String, _
         ByVal upperBounds As Double)

            If (String.IsNullOrEmpty(argumentName) = True) Then
                ThrowCannotBeNullOrEmptyStringArgumentException("argumentName")
            End If

            Dim message As String = String.Format( _
             My.Application.Culture, _
             My.Resources.ValueMustBeXOrLessMessage, _
             argumentName, _
             upperBounds)

            Throw New InvalidOperationException(message)
        End Sub

#End Region

    End Class
End Namespace
