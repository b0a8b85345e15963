Imports RALVELIX.Common
Imports RALVELIX.Data

Public Class DataLayerTests

    ''' <summary>
    ''' A closed connection to the store database through 006's connection settings, with the
    ''' test's own widget table made anew.
    ''' </summary>
    Private Shared Function OpenWidgetTable() As IDbConnection
        ' Each call drops and re-creates the table, so AUTO_INCREMENT restarts and every test
        ' starts empty; the connection is handed back closed.
        Dim connection As IDbConnection = ConnectionManager.PrimaryConnection.CreateDbConnection()
        connection.Open()
        Using command As IDbCommand = connection.CreateCommand()
            command.CommandText = "DROP TABLE IF EXISTS [Data008Widget]"
            command.ExecuteNonQuery()
            ' AUTO_INCREMENT is MariaDB's, which the SQL Server stand-in passes on as written.
            command.CommandText = "CREATE TABLE [Data008Widget] ([ID] INT NOT NULL AUTO_INCREMENT PRIMARY KEY, [Name] NVARCHAR(30) NOT NULL UNIQUE, [Quantity] INT NOT NULL)"
            command.ExecuteNonQuery()
        End Using
        connection.Close()
        Return connection
    End Function

    <Fact>
    Public Sub InsertsReadsBackSelectsUpdatesAndDeletes()
        Using connection As IDbConnection = OpenWidgetTable()
            Dim layer As New WidgetDataLayer(connection)
            ' Saving returns the saved object with its generated Id; two inserts in a row on the
            ' fresh table get consecutive ids.
            Dim bolt As Widget = layer.SaveBusinessObject(New Widget("Bolt", 3))
            Dim nut As Widget = layer.SaveBusinessObject(New Widget("Nut", 7))
            Assert.False(bolt.IsNew)
            Assert.True(bolt.Id > 0)
            Assert.Equal(bolt.Id + 1, nut.Id)
            Assert.Equal(7, nut.Quantity)

            ' DataMappings is indexed by property name; Contains with "ol" matches Bolt but not
            ' Nut.
            Dim byName As New DataFilter(layer.DataMappings("Name"), "ol", OperatorType.Contains)
            Assert.Equal("Bolt", layer.Query(New DataQuery(byName, 10)).Single().Name)
            ' Quantity 7 meets the >= 5 filter while 3 does not, so only Nut comes back.
            Dim atLeastFive As New DataFilter(layer.DataMappings("Quantity"), 5, OperatorType.GreaterThanOrEqualTo)
            Assert.Equal("Nut", layer.Query(atLeastFive).Single().Name)
            ' With two rows stored, ListBusinessObjects(1) is expected to return just one.
            Assert.Equal(1, layer.ListBusinessObjects(1).Count)

            bolt.Name = "Screw"
            Assert.Equal("Screw", layer.SaveBusinessObject(bolt).Name)
            Assert.Equal("Screw", layer.GetSingle(bolt.Id).Name)

            ' Saving an object marked deleted removes its row and returns Nothing.
            nut.Delete()
            Assert.Null(layer.SaveBusinessObject(nut))
            Assert.Null(layer.GetSingle(nut.Id))
            Assert.Equal("Screw", layer.ListBusinessObjects().Single().Name)
            ' After all these calls the layer must leave the connection closed, as it was handed
            ' over.
            Assert.Equal(ConnectionState.Closed, connection.State)
        End Using
    End Sub

    <Fact>
    Public Sub AFailedSaveRollsBackTheWholeBatchAndTheNextSaveWorks()
        Using connection As IDbConnection = OpenWidgetTable()
            Dim layer As New WidgetDataLayer(connection)
            ' The third widget repeats Bolt, so its insert fails after two inserts have run; the
            ' empty table afterwards shows the batch is rolled back as a whole.
            Dim batch As Widget() = {New Widget("Washer", 1), New Widget("Bolt", 2), New Widget("Bolt", 3)}
            Assert.ThrowsAny(Of Exception)(Function() layer.SaveBusinessObject(batch))
            Assert.Empty(layer.ListBusinessObjects())
            ' Saving the same batch again checks that the failed attempt left nothing behind that
            ' changes the outcome.
            Assert.ThrowsAny(Of Exception)(Function() layer.SaveBusinessObject(batch))
            Assert.Empty(layer.ListBusinessObjects())

            ' A later single save must still succeed on the same layer and connection.
            Assert.Equal("Nut", layer.SaveBusinessObject(New Widget("Nut", 1)).Name)
            Assert.Equal(1, layer.ListBusinessObjects().Count)
        End Using
    End Sub

End Class
