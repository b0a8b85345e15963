''' <summary>
''' Provides global utility methods that can be called from RMS scripts.
''' </summary>
<System.Diagnostics.CodeAnalysis.SuppressMessageAttribute(
"Microsoft.Naming",
"CA1704:IdentifiersShouldBeSpelledCorrectly",
MessageId:="Rms",
Justification:="Correct abbreviation")> _
Public NotInheritable Class RmsMethods
    ' COM versions of DLL for compression routines
    Const CompressorWrapperProgID As String = _
        "RALVELIX.RmsInterop.ComWrapper.CompressorWrapper"
    ''' <summary>
    ''' Method names reach InvokeMember as plain strings. A name that does not match the wrapper's
    ''' member fails only at run time, not at compile.
    ''' </summary>
    Const CompressorWrapperCompressMethod As String = "Compress"
    ''' <summary>
    ''' Decompress invokes this member, so the wrapper-side name differs from the public method
    ''' name.
    ''' </summary>
    Const CompressorWrapperUncompressMethod As String = "Uncompress"

    Const QsRulesWrapperProgID As String = _
        "RALVELIX.RmsInterop.ComWrapper.QsRulesWrapper"
    Const QsRulesWrapperAuthenticateCashierMethod _
        As String = "AuthenticateCashier"

    ''' <summary>
    ''' The private constructor blocks instances, so every member is Shared and is called on the
    ''' class itself.
    ''' </summary>
    Private Sub New()
    End Sub

    ''' <summary>
    ''' The class registered under a ProgID, or Nothing when there is none. There is no COM
    ''' registry here: CreateObject makes the loaded class whose ProgId attribute fits.
    ''' </summary>
    Private Shared Function GetTypeFromProgID(ByVal progId As String) As System.Type
        ' Builds an instance only to read its runtime type. Any failure, such as an unregistered
        ' ProgID, is swallowed and reported as Nothing, which each caller turns into an
        ' InvalidOperationException.
        Try
            Return CreateObject(progId).GetType()
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Authenticate cashier rules
    ''' </summary>
    ''' <param name="username">username to be validated</param>
    ''' <param name="password">password provided by cashier</param>
    ''' <returns>True if password is correct</returns>
    ''' <remarks>
    ''' Legacy linkAuthenticateCashier usage in scripts will always
    ''' return true.
    ''' </remarks>
    <System.Diagnostics.CodeAnalysis.SuppressMessage(
    "Microsoft.Naming",
    "CA1702:CompoundWordsShouldBeCasedCorrectly",
    MessageId:="username",
    Justification:="Correct casing.")>
    Public Shared Function AuthenticateCashier( _
        ByVal username As String, _
        ByVal password As String) _
        As Boolean
        ' The wrapper is resolved again on every call, with nothing cached. Each authentication
        ' therefore creates two wrapper instances: one during the type lookup and one below.
        Dim dllType As System.Type = GetTypeFromProgID( _
            QsRulesWrapperProgID)

        If dllType Is Nothing Then
            ' The message is a resource string filled with the ProgID under the application
            ' culture.
            Dim errMsg As String = String.Format( _
                My.Application.Culture, _
                My.Resources.ProgIdNotFoundExceptionMessage, QsRulesWrapperProgID)

            Throw New InvalidOperationException(errMsg)
        End If

        ' This is the instance that is actually invoked, separate from the one built during the
        ' type lookup.
        Dim dllObj As Object = Activator.CreateInstance(dllType)

        If dllObj Is Nothing Then
            Dim errMsg As String = String.Format( _
                My.Application.Culture, _
                My.Resources.ErrorCreatingInstanceOfProgIdExceptionMessage, QsRulesWrapperProgID)

            Throw New InvalidOperationException(errMsg)
        End If

        ' Late-bound call that passes the username and then the password. CBool turns a Nothing
        ' result into False and throws InvalidCastException for values it cannot convert. Errors
        ' raised inside the wrapper come out wrapped in a TargetInvocationException.
        Return CBool(dllType.InvokeMember( _
            QsRulesWrapperAuthenticateCashierMethod, _
            System.Reflection.BindingFlags.InvokeMethod, _
            Nothing, _
            dllObj, _
            New Object() {username, password}, _
            My.Application.Culture))
    End Function

    ''' <summary>
    ''' Performs string compression.
    ''' </summary>
    ''' <param name="input">String to compress</param>
    ''' <returns>Compressed string</returns>
    Public Shared Function Compress(ByVal input As String) As String
        ' Follows the same lookup, create and invoke sequence as AuthenticateCashier, against the
        ' compressor wrapper.
        Dim dllType As System.Type = GetTypeFromProgID( _
            CompressorWrapperProgID)

        If dllType Is Nothing Then
            Dim errMsg As String = String.Format( _
                My.Application.Culture, _
                My.Resources.ProgIdNotFoundExceptionMessage, CompressorWrapperProgID)

            Throw New InvalidOperationException(errMsg)
        End If

        Dim dllObj As Object = Activator.CreateInstance(dllType)

        If dllObj Is Nothing Then
            Dim errMsg As String = String.Format( _
                My.Application.Culture, _
                My.Resources.ErrorCreatingInstanceOfProgIdExceptionMessage, CompressorWrapperProgID)

            Throw New InvalidOperationException(errMsg)
        End If

        ' The result is converted with ToString, so a Nothing result throws NullReferenceException
        ' rather than returning an empty string.
        Return dllType.InvokeMember( _
            CompressorWrapperCompressMethod, _
            System.Reflection.BindingFlags.InvokeMethod, _
            Nothing, _
            dllObj, _
            New Object() {input}, _
            My.Application.Culture).ToString()
    End Function

    ''' <summary>
    ''' Performs string decompression.
    ''' </summary>
    ''' <param name="input">String to decompress</param>
    ''' <returns>Decompressed string</returns>
    Public Shared Function Decompress(ByVal input As String) As String
        Dim dllType As System.Type = GetTypeFromProgID( _
            CompressorWrapperProgID)

        If dllType Is Nothing Then
            Dim errMsg As String = String.Format( _
                My.Application.Culture, _
                My.Resources.ProgIdNotFoundExceptionMessage, CompressorWrapperProgID)

            Throw New InvalidOperationException(errMsg)
        End If

        Dim dllObj As Object = Activator.CreateInstance(dllType)

        If dllObj Is Nothing Then
            Dim errMsg As String = String.Format( _
                My.Application.Culture, _
                My.Resources.ErrorCreatingInstanceOfProgIdExceptionMessage, CompressorWrapperProgID)

            Throw New InvalidOperationException(errMsg)
        End If

        ' Calls the wrapper's Uncompress member; apart from that name this mirrors Compress,
        ' including the ToString conversion.
        Return dllType.InvokeMember( _
            CompressorWrapperUncompressMethod, _
            System.Reflection.BindingFlags.InvokeMethod, _
            Nothing, _
            dllObj, _
            New Object() {input}, _
            My.Application.Culture).ToString()
    End Function
End Class
