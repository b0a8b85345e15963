Imports RALVELIX.Common
Imports RALVELIX.PosObjects
Imports RALVELIX.PosObjects.DataAccess
Imports RALVELIX.PosObjects.Forms

Public Class PurchaseOrderTests

    ''' <summary>A title typed in PurchaseOrderEditForm is saved and shown when the order is opened again.</summary>
    <Fact>
    Public Sub TypedTitleIsSavedAndShownOnReopen()
        StoreDatabase.Execute("DELETE FROM [PurchaseOrder] WHERE [PONumber] = 'T16PT'")
        Dim order As New PurchaseOrder(0)
        order.PoNumber = "T16PT"
        order.RequiredDate = DateTime.Today.AddDays(7)
        Dim shown As String = Nothing
        Using orders As New PurchaseOrderDataLayer(ConnectionManager.PrimaryConnection)
            ' The first form only writes the title into the order object. The save below is what
            ' puts it in the database.
            Using form As New PurchaseOrderEditForm()
                form.PurchaseOrder = order
                Dim driver As New UiDriver()
                driver.When(Of PurchaseOrderEditForm)(Sub(f)
                                                         UiDriver.SetText(f, "txtTitle", "Title016")
                                                         UiDriver.Click(f, "btnOk")
                                                     End Sub)
                driver.Run(Sub() form.ShowDialog())
            End Using
            orders.SaveBusinessObject(order)
            Using form As New PurchaseOrderEditForm()
                ' The order shown the second time is loaded again by its number, so the title on
                ' screen comes from the stored row, not from the edited object.
                form.PurchaseOrder = orders.GetSingle("T16PT")
                Dim driver As New UiDriver()
                driver.When(Of PurchaseOrderEditForm)(Sub(f)
                                                         ' The text is read before Cancel, which closes the
                                                         ' form without changing the order.
                                                         shown = UiDriver.Find(Of TextBox)(f, "txtTitle").Text
                                                         UiDriver.Click(f, "btnCancel")
                                                     End Sub)
                driver.Run(Sub() form.ShowDialog())
            End Using
        End Using
        ' Both the stored column and the reopened form are checked, so a title that was saved but
        ' not shown fails as well.
        Assert.Equal("Title016", StoreDatabase.Execute("SELECT [POTitle] FROM [PurchaseOrder] WHERE [PONumber] = 'T16PT'"))
        Assert.Equal("Title016", shown)
    End Sub

End Class
