Imports System.Data.SqlClient
Imports System.Reflection
Imports RALVELIX.Common
Imports RALVELIX.RmsInterop
Imports RALVELIX.RmsInterop.ComWrapper

Public Class RmsMethodsTests

    <Fact>
    Public Sub CompressAndDecompressRoundTripAString()
        ' Thirty copies of a sentence with non-ASCII characters are repetitive enough to shrink,
        ' and the round trip shows that those characters survive.
        Dim text As String = String.Join(" ", Enumerable.Repeat("Kaffee für Zwei — 2 × 4,50 €", 30))
        Dim packed As String = RmsMethods.Compress(text)
        Assert.True(packed.Length < text.Length)
        Assert.Equal(text, RmsMethods.Decompress(packed))
    End Sub

    <Fact>
    Public Sub DecompressOfTextThatIsNotCompressedFailsInTheWrapper()
        ' Text that isn't Base64, and Base64 text ("not compressed") that isn't compressed data.
        For Each badText In {"not compressed", "bm90IGNvbXByZXNzZWQ="}
            ' Both inputs fail the same way: the wrapper's ComWrapperException arrives wrapped in
            ' TargetInvocationException, the way reflection wraps an invoked method's exception.
            Dim fault As TargetInvocationException = Assert.Throws(Of TargetInvocationException)(Function() RmsMethods.Decompress(badText))
            Assert.IsType(Of ComWrapperException)(fault.InnerException)
            Assert.Equal("The text is not valid compressed data.", fault.InnerException.Message)
        Next
    End Sub

    ''' <summary>
    ''' Checks against the Cashier table of the primary store database (006's connection
    ''' settings), with a cashier the test adds.
    ''' </summary>
    <Fact>
    Public Sub AuthenticateCashierAcceptsTheRightPasswordAndRefusesAWrongOne()
        ' The host's business rules are loaded, as on a register.
        Assert.NotNull(GetType(QSRules.SessionClass))
        ' The row is deleted before it is inserted, so a row left behind by an earlier failed run
        ' can't break the insert. It is deleted again in Finally, whatever the assertions do.
        Using connection As IDbConnection = ConnectionManager.PrimaryConnection.CreateDbConnection()
            connection.Open()
            Execute(connection, "DELETE FROM Cashier WHERE Number = @Number")
            Execute(connection, "INSERT INTO Cashier (Number, Name, Password) VALUES (@Number, 'Test Cashier 019', 'secret')")
            Try
                ' Only the right password for T019 is accepted. A wrong password and an unknown
                ' number (T020) both return False rather than throwing.
                Assert.True(RmsMethods.AuthenticateCashier("T019", "secret"))
                Assert.False(RmsMethods.AuthenticateCashier("T019", "wrong"))
                Assert.False(RmsMethods.AuthenticateCashier("T020", "secret"))
            Finally
                Execute(connection, "DELETE FROM Cashier WHERE Number = @Number")
            End Try
        End Using
    End Sub

    Private Shared Sub Execute(ByVal connection As IDbConnection, ByVal sql As String)
        Using command As New SqlCommand(sql, DirectCast(connection, SqlConnection))
            command.Parameters.AddWithValue("@Number", "T019")
            command.ExecuteNonQuery()
        End Using
    End Sub

End Class
