Imports System.ComponentModel
Imports RALVELIX.Data

''' <summary>
''' Binding list view (string filter and sort) and State parsing jobs.
''' </summary>
Public Class DataTests

    ''' <summary>
    ''' The view reaches Name and Color through property descriptors, as in filter text, ApplySort
    ''' and Find.
    ''' </summary>
    Public Class Widget
        Public Property Name As String
        Public Property Color As String
    End Class

    ''' <summary>
    ''' Four widgets in a known order, two of them red; each test starts from a fresh view.
    ''' </summary>
    Private Shared Function Widgets() As RalvelixBindingListView(Of Widget)
        Dim view As New RalvelixBindingListView(Of Widget)
        view.AddRange({New Widget With {.Name = "bolt", .Color = "red"},
                       New Widget With {.Name = "axle", .Color = "blue"},
                       New Widget With {.Name = "cog", .Color = "green"},
                       New Widget With {.Name = "nut", .Color = "red"}})
        Return view
    End Function

    <Fact>
    Public Sub StringFilterDropsMatchingItemsAndSortOrdersTheRest()
        Dim view As RalvelixBindingListView(Of Widget) = Widgets()

        ' Keeps items that are neither red nor named axle, so of bolt, axle, cog and nut only cog
        ' passes.
        view.Filter = "([Color]<>'red') AND ([Name]<>'axle')"
        view.ApplySort("Name", ListSortDirection.Descending)

        Assert.Equal({"cog"}, view.Select(Function(w) w.Name).ToArray())
        ' Removing the filter keeps the descending sort, giving nut, cog, bolt, axle, and the
        ' source still holds all four.
        view.RemoveFilter()
        Assert.Equal({"nut", "cog", "bolt", "axle"}, view.Select(Function(w) w.Name).ToArray())
        Assert.Equal(4, view.OriginalList.Count)
    End Sub

    <Fact>
    Public Sub ClearingTheFilterTextOrPredicateShowsEveryItemAgain()
        Dim view As RalvelixBindingListView(Of Widget) = Widgets()
        view.Filter = "([Color]<>'red')"
        ' Empty filter text shows the items in their original order again and IsFiltered turns
        ' False.
        view.Filter = String.Empty
        Assert.Equal({"bolt", "axle", "cog", "nut"}, view.Select(Function(w) w.Name).ToArray())
        Assert.False(view.IsFiltered)

        view.FilterPredicate = Function(w) w.Color = "blue"
        Assert.Equal({"axle"}, view.Select(Function(w) w.Name).ToArray())
        ' Setting the predicate to Nothing clears it the same way.
        view.FilterPredicate = Nothing
        Assert.Equal(4, view.Count)
    End Sub

    <Fact>
    Public Sub SearchAndIndexQueriesOfASortedViewGoToTheSource()
        Dim view As RalvelixBindingListView(Of Widget) = Widgets()
        view.ApplySort("Name", ListSortDirection.Ascending)
        Dim name As PropertyDescriptor = TypeDescriptor.GetProperties(GetType(Widget))("Name")

        Assert.False(view.SupportsSearching)
        ' Adding and removing an index are accepted although SupportsSearching is False.
        view.AddIndex(name)
        view.RemoveIndex(name)

        ' After sorting, view(0) is axle; a Nothing color checks that Find copes with null values.
        view(0).Color = Nothing
        ' cog is at index 2 in both the sorted view (axle, bolt, cog, nut) and the source (bolt,
        ' axle, cog, nut).
        Assert.Equal(2, view.Find("Color", "green"))
    End Sub

    <Fact>
    Public Sub AStringFilterHoldsForAddedItemsAndSourceResets()
        Dim view As RalvelixBindingListView(Of Widget) = Widgets()
        view.Filter = "([Color]<>'red')"

        ' The filter applies to new items too: red pin is hidden and grey gear appears after cog.
        view.Add(New Widget With {.Name = "pin", .Color = "red"})
        view.Add(New Widget With {.Name = "gear", .Color = "grey"})
        Assert.Equal({"axle", "cog", "gear"}, view.Select(Function(w) w.Name).ToArray())

        ' A reset raised by the source makes the view rebuild, and the result still honours the
        ' filter.
        CType(view.OriginalList, BindingList(Of Widget)).ResetBindings()
        Assert.False(view.IsSorted)
        Assert.Equal({"axle", "cog", "gear"}, view.Select(Function(w) w.Name).ToArray())
    End Sub

    <Fact>
    Public Sub AFilteredViewReportsEndsAndCancelsRowsByViewPosition()
        Dim view As RalvelixBindingListView(Of Widget) = Widgets()
        view.FilterPredicate = Function(w) w.Color <> "red"
        Dim changes As New List(Of ListChangedEventArgs)
        AddHandler view.ListChanged, Sub(sender, e) changes.Add(e)

        ' The filter leaves axle and cog visible, so cog, at source index 2, is reported at view
        ' index 1.
        CType(view.OriginalList, BindingList(Of Widget)).ResetItem(2)
        Assert.Equal(ListChangedType.ItemChanged, changes.Last().ListChangedType)
        Assert.Equal(1, changes.Last().NewIndex)

        ' The new widget has no color, which is not "red" in a VB comparison, so it stays visible
        ' at view index 2.
        Dim kept As Widget = CType(view.AddNew(), Widget)
        view.EndNew(2)
        ' After EndNew has committed the item, CancelNew for the same index no longer removes it.
        view.CancelNew(2)
        Assert.Same(kept, view(2))

        view.AddNew()
        ' This uncommitted item is removed, leaving three visible items and five in the source.
        view.CancelNew(3)
        Assert.Equal(3, view.Count)
        Assert.Equal(5, view.OriginalList.Count)
    End Sub

    <Fact>
    Public Sub SortingByAnUnknownPropertyIsRefused()
        Dim view As RalvelixBindingListView(Of Widget) = Widgets()
        ' Weight is not a Widget property, so the sort is refused.
        Assert.Throws(Of ArgumentException)(Sub() view.ApplySort("Weight", ListSortDirection.Ascending))
    End Sub

    <Fact>
    Public Sub StatesParseFromNamesAndCodesAndFormat()
        ' Parse accepts the full name; ToString gives the two-letter code by default and the name
        ' with "long".
        Dim newYork As State = State.Parse("New York")
        Assert.Equal(StateCode.NY, newYork.StateCode)
        Assert.Equal("New York", newYork.ToString("long"))
        Assert.Equal("NY", newYork.ToString())
        ' Passing True makes the match ignore case, so "ny" matches NY.
        Assert.True(newYork = State.Parse("ny", True))
        Assert.Equal("Prince Edward Island", New State(StateCode.PE).ToLongStateString())
        Assert.Equal(StateName.Quebec, CType(State.Parse("QC"), StateName))
    End Sub

    <Fact>
    Public Sub UnknownStatesAreEmptyOrRefused()
        Assert.Throws(Of FormatException)(Function() State.Parse("Atlantis"))
        ' Without that flag matching is case-sensitive, so "ny" is refused.
        Assert.Throws(Of FormatException)(Function() State.Parse("ny"))
        Assert.True(New State(StateName.Unknown) = State.Empty)
        ' Constructing from unknown text does not throw; the code is Unknown but ToString returns
        ' the text as given.
        Assert.Equal(StateCode.Unknown, New State("z2").StateCode)
        Assert.Equal("z2", New State("z2").ToString())
    End Sub

End Class
