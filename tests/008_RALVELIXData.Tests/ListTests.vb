Imports RALVELIX.Data

Public Class ListTests

    <Fact>
    Public Sub ListUndoesChildEditsAddsAndRemoves()
        Dim bolt As New Widget(1, "Bolt", 3)
        Dim nut As New Widget(2, "Nut", 5)
        Dim list As New BusinessObjectCollection(Of Widget)
        list.Add(bolt)
        list.Add(nut)

        ' BeginEdit on the list covers both the items and each child, so CancelEdit undoes the
        ' rename, the add and the removal together.
        list.BeginEdit()
        bolt.Name = "Screw"
        list.Add(New Widget(3, "Washer", 1))
        ' Removing moves the item to DeletedList and marks it deleted instead of dropping it.
        list.Remove(nut)
        Assert.Equal({"Screw", "Washer"}, list.Select(Function(item) item.Name).ToArray())
        Assert.Same(nut, list.DeletedList.Single())
        Assert.True(nut.IsDeleted)
        ' After cancel the removed Nut is back in place and unmarked, and DeletedList is empty
        ' again.
        list.CancelEdit()

        Assert.Equal({"Bolt", "Nut"}, list.Select(Function(item) item.Name).ToArray())
        Assert.Empty(list.DeletedList)
        Assert.False(nut.IsDeleted)

        list.BeginEdit()
        bolt.Name = "Screw"
        ' ApplyEdit keeps the rename; the removal after it happens outside any edit, so it is kept
        ' too.
        list.ApplyEdit()
        list.Remove(nut)
        Assert.Equal("Screw", list.Single().Name)
        Assert.Same(nut, list.DeletedList.Single())
        ' ReturnAllBusinessObjects counts live and deleted items together: one of each here.
        Assert.Equal(2, list.ReturnAllBusinessObjects().Length)
    End Sub

    <Fact>
    Public Sub KeyedListFindsByKeyAndRefusesADuplicateKey()
        Dim list As New WidgetsByName()
        ' Both Add forms index the item, the second taking its key from GetKeyForItem, the Name; a
        ' missing key gives Nothing rather than throwing.
        list.Add("Bolt", New Widget(1, "Bolt", 3))
        list.Add(New Widget(2, "Nut", 5))
        Assert.Equal(5, list("Nut").Quantity)
        Assert.Null(list("Washer"))
        Assert.True(list.ContainsKey("Bolt"))
        ' A second Bolt is refused and the count stays at two.
        Assert.Throws(Of ArgumentException)(Sub() list.Add(New Widget(3, "Bolt", 9)))
        Assert.Equal(2, list.Count)

        ' Remove by key frees the key, so a new item with the same name can be added after it.
        Assert.True(list.Remove("Bolt"))
        Assert.False(list.ContainsKey("Bolt"))
        Assert.Equal("Bolt", list.DeletedList.Single().Name)
        list.Add(New Widget(4, "Bolt", 9))
        Assert.Equal(9, list("Bolt").Quantity)

        ' Below the threshold the keys are found by a scan.
        Dim scanned As New WidgetsByName(5)
        ' Remove by key works the same on this path and leaves the list empty.
        scanned.Add(New Widget(1, "Bolt", 3))
        Assert.True(scanned.Remove("Bolt"))
        Assert.Empty(scanned)
    End Sub

    <Fact>
    Public Sub ListCastWrapperWritesThroughAndRefusesOtherTypes()
        Dim list As New BusinessObjectCollection(Of Widget)
        ' The wrapper presents the Widget list as a list of the base type without copying: adds
        ' land in the underlying list and reads return the same instances.
        Dim wrapper As IList(Of BusinessObjectBase) = New ListCastWrapper(Of Widget, BusinessObjectBase)(list)
        wrapper.Add(New Widget("Bolt", 3))
        Assert.Equal("Bolt", list.Single().Name)
        Assert.Same(list(0), wrapper(0))
        ' A base-type object that is not a Widget is refused with InvalidCastException and the
        ' count stays at one.
        Assert.Throws(Of InvalidCastException)(Sub() wrapper.Add(New OtherObject()))
        Assert.Equal(1, wrapper.Count)
    End Sub

    ''' <summary>
    ''' A second concrete business object type, used only to hand the wrapper an item of the wrong
    ''' type.
    ''' </summary>
    <Serializable()>
    Private Class OtherObject
        Inherits BusinessObjectBase(Of OtherObject)

        Public Overrides Function GetIdValue() As Integer
            Return 1
        End Function
    End Class

End Class
