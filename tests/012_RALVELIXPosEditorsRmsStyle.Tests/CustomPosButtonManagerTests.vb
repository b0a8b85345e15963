Imports RALVELIX.Pos.Editors.RmsStyle

''' <summary>
''' Checks CustomPosButtonManager against the CustomButtons table: a second create under the same
''' command keeps the first row, a delete removes it and may be repeated, and an over-long caption
''' is rejected before any insert. Commands are made unique with the time to the millisecond and
''' read back with StoreDatabase.Execute.
''' </summary>
Public Class CustomPosButtonManagerTests

    <Fact>
    Public Sub AButtonIsAddedOnceAndDeleted()
        Dim command As String = "T012" & DateTime.Now.ToString("HHmmssfff")
        Try
            CustomPosButtonManager.CreateButton(CustomButtonStyle.InternalCommand, command, "First")
            ' Same command with another style and caption; the asserts expect one row that still
            ' holds First and InternalCommand.
            CustomPosButtonManager.CreateButton(CustomButtonStyle.ExternalProgram, command, "Second")
            Assert.Equal(1, CInt(StoreDatabase.Execute("SELECT COUNT(*) FROM [CustomButtons] WHERE [Command] = @p0", command)))
            Assert.Equal("First", StoreDatabase.Execute("SELECT [Caption] FROM [CustomButtons] WHERE [Command] = @p0", command))
            Assert.Equal(CInt(CustomButtonStyle.InternalCommand), CInt(StoreDatabase.Execute("SELECT [Style] FROM [CustomButtons] WHERE [Command] = @p0", command)))

            CustomPosButtonManager.DeleteCustomButton(command)
            Assert.Equal(0, CInt(StoreDatabase.Execute("SELECT COUNT(*) FROM [CustomButtons] WHERE [Command] = @p0", command)))
            ' A second delete of a command that no longer has a row must not throw.
            CustomPosButtonManager.DeleteCustomButton(command)
        Finally
            StoreDatabase.Execute("DELETE FROM [CustomButtons] WHERE [Command] = @p0", command)
        End Try
    End Sub

    <Fact>
    Public Sub TooLongACaptionIsRefusedBeforeAnythingIsStored()
        Dim command As String = "T012L" & DateTime.Now.ToString("HHmmssfff")
        ' 51 characters; the count that follows proves nothing was written before the refusal.
        Assert.Throws(Of ArgumentException)(Sub() CustomPosButtonManager.CreateButton(CustomButtonStyle.InternalCommand, command, New String("x"c, 51)))
        Assert.Equal(0, CInt(StoreDatabase.Execute("SELECT COUNT(*) FROM [CustomButtons] WHERE [Command] = @p0", command)))
    End Sub

End Class
