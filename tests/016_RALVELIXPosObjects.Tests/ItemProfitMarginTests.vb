Imports RALVELIX.Common
Imports RALVELIX.PosObjects
Imports RALVELIX.PosObjects.DataAccess
Imports RALVELIX.PosObjects.Forms
Imports RALVELIX.PosObjects.Processes

Public Class ItemProfitMarginTests

    ''' <summary>
    ''' A stored item with a cost and no price opens with its margin not applicable, takes a cost
    ''' typed key by key and is saved on OK.
    ''' </summary>
    <Fact>
    Public Sub ItemWithACostAndNoPriceOpensAndIsSaved()
        Dim code As String = "T016M" & (DateTime.Now.Ticks Mod 100000000).ToString()
        Try
            Dim item As Item
            Using items As New ItemDataLayer(ConnectionManager.PrimaryConnection)
                item = items.SaveBusinessObject(New Item With {.ItemLookupCode = code, .Description = code, .Cost = 5D})
            End Using
            Dim margin As String = Nothing
            Dim result As DialogResult
            Using process As New ItemLookupProcessController(ConnectionManager.PrimaryConnection)
                Dim driver As New UiDriver()
                driver.When(Of ItemPropertiesForm)(Sub(f)
                                                       margin = UiDriver.Find(Of TextBox)(f, "atbGeneralProfitMargin").Text
                                                       ItemTests.TypeKeys(f, "atbGeneralCost", "6")
                                                       UiDriver.Click(f, "btnOk")
                                                   End Sub)
                driver.Run(Sub() result = process.EditItem(item))
            End Using
            Assert.Equal(DialogResult.OK, result)
            Assert.Equal(New Resources.ResourceManager("Resources", GetType(Item).Assembly).GetString("NotApplicable"), margin)
            Assert.Equal(6D, CDec(StoreDatabase.Execute("SELECT [Cost] FROM [Item] WHERE [ItemLookupCode] = @p0", code)))
        Finally
            StoreDatabase.Execute("DELETE FROM [Item] WHERE [ItemLookupCode] = @p0", code)
        End Try
    End Sub

    ''' <summary>A margin of 100 percent over a zero cost keeps the price, which already gives it.</summary>
    <Fact>
    Public Sub FullMarginOverZeroCostKeepsThePrice()
        Dim item As New Item With {.Price = 5D}
        item.SetProfitMargin(100)
        Assert.Equal(5D, item.Price)
    End Sub

End Class
