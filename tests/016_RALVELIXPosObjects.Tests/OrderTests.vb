Imports RALVELIX.Common
Imports RALVELIX.PosObjects
Imports RALVELIX.PosObjects.DataAccess

Public Class OrderTests

    ''' <summary>A new order with a deposit is saved; loaded, it keeps that deposit as its original until the deposit changes.</summary>
    <Fact>
    Public Sub LoadedOrderKeepsItsDepositAsOriginal()
        StoreDatabase.Execute("DELETE FROM [Order] WHERE [ReferenceNumber] = 'T16OD'")
        Try
            Using orders As New OrderDataLayer(ConnectionManager.PrimaryConnection)
                orders.SaveBusinessObject(New Order(1) With {.ReferenceNumber = "T16OD", .Deposit = 25D})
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
