Imports System.Diagnostics.CodeAnalysis
Imports System.ComponentModel
Imports System.Windows.Forms
Imports RALVELIX.Common

Namespace RALVELIX.RmsInterop
    ''' <summary>
    ''' Obsolete with the error flag set, so any code that references this class fails to compile;
    ''' the private constructor leaves only the shared members usable.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Never)> _
    <Obsolete("This class is not 64-bit compatible.  Please use method found in the RALVELIX.RmsInterop.RmsMethods class, located " & _
      "in the RALVELIX.RmsInterop.dll assembly.", True)> _
    <SuppressMessage("Microsoft.Naming", "CA1704:IdentifiersShouldBeSpelledCorrectly", MessageId:="Rms", Justification:="Correct spelling.")> _
    Public NotInheritable Class RmsSessionGenerator
        Public Const DefaultProvider As String = "SQLOLEDB.1"

        Private Sub New()

        End Sub

        ''' <summary>
        ''' Authenticates a cashier against the RMS system.
        ''' </summary>
        ''' <param name="userName">The name of the cashier.</param>
        ''' <param name="password">The password of the cashier.</param>
        ''' <returns>
        ''' A <see cref="Boolean" /> value that is True if the <paramref name="userName" />
        ''' and <paramref name="password" /> combination is an active cashier, otherwise False.
        ''' </returns>
        Public Shared Function AuthenticateCashier(ByVal userName As String, ByVal password As String) As Boolean
            Dim Result As Boolean
            Dim sess As Object = RmsSessionGenerator.GenerateRmsSession(True)

            If sess Is Nothing Then Return False

            Try
                ' LogIn is called late-bound on the COM object, so an argument-count mismatch with
                ' the installed object shows up here as TargetParameterCountException, and Result
                ' then stays False.
                Result = sess.LogIn(userName, password, False)
            Catch e As System.Reflection.TargetParameterCountException
                TraceHelper.LogException(e)

                ' The warning box is shown only to an interactive user; a service or other
                ' non-interactive host just logs the exception and returns False.
                If Environment.UserInteractive Then
                    RalvelixMessageBox.Show(My.Resources.InvalidLoginMethodMessage, My.Resources.SystemError, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End Try

            Return Result
        End Function

        ''' <summary>
        ''' Generates and returns a new RMS Session (NativeRms.Session).  If the RMS Session cannot
        ''' be grabbed, Nothing is returned.
        ''' </summary>
        ''' <returns>A <see cref="NativeRms.Session" /> object.</returns>
        <SuppressMessage("Microsoft.Naming", "CA1704:IdentifiersShouldBeSpelledCorrectly", MessageId:="Rms", Justification:="Correct spelling.")> _
        Public Shared Function GenerateRmsSession() As Object
            Return GenerateRmsSession(False)
        End Function

        ''' <summary>
        ''' Generates and returns a new RMS Session (NativeRms.Session).  If the RMS Session cannot
        ''' be grabbed and <paramref name="throwOnError"/> is True, an exception is thrown.  If an
        ''' exception is not thrown, Nothing is returned when a session cannot be generated.
        ''' </summary>
        ''' <param name="throwOnError">If True, throws an exception if a session cannot be generated,
        ''' otherwise an exception is not thrown when a session cannot be generated.</param>
        ''' <returns>A <see cref="NativeRms.Session" /> object.</returns>
        ''' <remarks>
        ''' If an exception is thrown, it is an InvalidOperationException and will have the message
        ''' set in the resource file.</remarks>
        <SuppressMessage("Microsoft.Naming", "CA1704:IdentifiersShouldBeSpelledCorrectly", MessageId:="Rms", Justification:="Correct spelling.")> _
        Public Shared Function GenerateRmsSession(ByVal throwOnError As Boolean) As Object
            Dim conInfoType As Type
            Dim conInfo As Object
            Dim rms As Object

            ' Passing False makes an unregistered ProgID return Nothing instead of throwing, and
            ' the check below turns that into the documented InvalidOperationException or Nothing.
            conInfoType = Type.GetTypeFromProgID("QSRules.SessionClass", False)

            If conInfoType Is Nothing Then
                If throwOnError Then
                    Throw New InvalidOperationException(My.Resources.MissingRmsException)
                End If

                Return Nothing
            End If

            rms = Activator.CreateInstance(conInfoType)

            If rms Is Nothing Then
                If throwOnError Then
                    Throw New InvalidOperationException(My.Resources.MissingRmsException)
                End If

                Return Nothing
            End If

            conInfoType = Type.GetTypeFromProgID("QSRules.ConnectionInfo", False)

            If conInfoType Is Nothing Then
                If throwOnError Then
                    Throw New InvalidOperationException(My.Resources.MissingRmsException)
                End If

                Return Nothing
            End If

            conInfo = Activator.CreateInstance(conInfoType)

            If conInfo Is Nothing Then
                If throwOnError Then
                    Throw New InvalidOperationException(My.Resources.MissingRmsException)
                End If

                Return Nothing
            End If

            With DirectCast(ConnectionManager.PrimaryConnection, IInternalDatabaseConnection) ' <-- Put this into a With, because the primary connection must remain open while the following line runs!
                ' The COM property takes the timeout as text, formatted here with the application
                ' culture.
                conInfo.ConnectTimeout() = .Timeout.ToString(My.Application.Culture)
                conInfo.DataSource() = .Server
                conInfo.InitialCatalog() = .DatabaseName
                conInfo.Password() = .Password
                ' The provider is always the fixed OLE DB constant, whatever provider the primary
                ' connection itself uses.
                conInfo.Provider() = DefaultProvider
                conInfo.UserID() = .UserName
            End With

            ' All connection properties must be set before this call; the session returned to the
            ' caller carries the opened database connection.
            rms.Database.OpenConnection(conInfo)

            Return rms
        End Function

    End Class

End Namespace
