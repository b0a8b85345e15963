Imports RALVELIX.Common
Imports RALVELIX.PosObjects
Imports RALVELIX.PosObjects.DataAccess

Public Class OrderTests

    ''' <summary>A stored order with a deposit, loaded, keeps that deposit as its original until the deposit changes.</summary>
    <Fact>
    Public Sub LoadedOrderKeepsItsDepositAsOriginal()
        StoreDatabase.Execute("DELETE FROM [Order] WHERE [ReferenceNumber] = 'T16OD'")
        StoreDatabase.Execute("INSERT INTO [Order] ([ReferenceNumber], [Deposit]) VALUES ('T16OD', 25)")
        Try
            Using orders As New OrderDataLayer(ConnectionManager.PrimaryConnection)
                Dim loaded As Order = orders.GetSingle("T16OD")
                Assert.Equal(25D, loaded.OriginalDeposit)
                Assert.False(loaded.DepositChanged)
                loaded.Deposit = 30D
                Assert.True(loaded.DepositChanged)
            End Using
        Finally
            StoreDatabase.Execute("DELETE FROM [Order] WHERE [ReferenceNumber] = 'T16OD'")
        End Try
    End Sub

End Class
