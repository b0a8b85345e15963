Imports System.ComponentModel
Imports RALVELIX.Common.Forms
Imports RALVELIX.Data

''' <summary>
''' A plain class whose Name and City properties the grid columns bind to by DataPropertyName.
''' </summary>
Public Class Person
    Public Sub New(ByVal name As String, ByVal city As String)
        Me.Name = name
        Me.City = city
    End Sub
    Public Property Name As String
    Public Property City As String
End Class

''' <summary>
''' Hands the test the buttons and the control that LookupForm keeps for its derived forms.
''' </summary>
Public Class TestLookupForm
    Inherits LookupForm
    ''' <summary>
    ''' These properties pass the base form's protected OK button, Cancel button and lookup control
    ''' to the test.
    ''' </summary>
    Public ReadOnly Property Ok As Button
        Get
            Return OkButton
        End Get
    End Property
    Public ReadOnly Property Cancel As Button
        Get
            Return ButtonCancel
        End Get
    End Property
    Public ReadOnly Property Lookup As RalvelixLookupControl
        Get
            Return LookupControl
        End Get
    End Property
End Class

''' <summary>
''' LookupForm and RalvelixLookupControl over a RalvelixBindingListView, as the entity editors use them.
''' </summary>
Public Class LookupTests

    ''' <summary>
    ''' The list order is Smith, Adams, Miller, Baker, so index 1 is Adams, 2 is Miller and 3 is
    ''' Baker.
    ''' </summary>
    Private Shared Function People() As RalvelixBindingListView(Of Person)
        Dim list As New RalvelixBindingListView(Of Person)
        list.Add(New Person("Smith", "Austin"))
        list.Add(New Person("Adams", "Boston"))
        list.Add(New Person("Miller", "Austin"))
        list.Add(New Person("Baker", "Chicago"))
        Return list
    End Function

    ''' <summary>
    ''' Both columns are added before the data source is set, and each binds to a Person property
    ''' through its DataPropertyName.
    ''' </summary>
    Private Shared Function NewLookupForm(ByVal data As Object) As TestLookupForm
        Dim form As New TestLookupForm()
        form.Columns.Add(New DataGridViewAutoFilterTextBoxColumn With {.Name = "Name", .DataPropertyName = "Name", .HeaderText = "Name"})
        form.Columns.Add(New DataGridViewAutoFilterTextBoxColumn With {.Name = "City", .DataPropertyName = "City", .HeaderText = "City"})
        form.DataSource = data
        Return form
    End Function

    <Fact>
    Public Sub LookupFormReturnsTheSelectedRowsAndCancelReturnsNothing()
        Dim data = People()
        Using form = NewLookupForm(data)
            ' Multiple selection is switched on so SelectObjects can pick two rows at once.
            form.AllowMultipleSelection = True
            Dim selected As SelectionMadeEventArgs = Nothing
            AddHandler form.ObjectSelected, Sub(s, e) selected = e
            Dim okEnabled As Boolean
            Dialogs.WhenShown(Of TestLookupForm)(
                Sub(f)
                    okEnabled = f.Ok.Enabled
                    ' Adams and Baker are selected, which are indexes 1 and 3 in the original
                    ' list.
                    f.SelectObjects(New Object() {data(1), data(3)})
                    f.Ok.PerformClick()
                End Sub)
            Assert.Equal(DialogResult.OK, form.ShowDialog())
            Assert.True(okEnabled)
            ' The form's selection order is not relied on; the selections are sorted by their
            ' index in the original list before comparing.
            Assert.Equal(New Object() {data(1), data(3)}, selected.Selections.OrderBy(Function(p) data.IndexOf(DirectCast(p, Person))).ToArray())
        End Using

        Using form = NewLookupForm(People())
            Dim cancelled, selectedAny As Boolean
            AddHandler form.LookupCancelled, Sub(s, e) cancelled = True
            AddHandler form.ObjectSelected, Sub(s, e) selectedAny = True
            ' Cancel ends the dialog with Cancel, raises LookupCancelled and raises no
            ' ObjectSelected.
            Dialogs.WhenShown(Of TestLookupForm)(Sub(f) f.Cancel.PerformClick())
            Assert.Equal(DialogResult.Cancel, form.ShowDialog())
            Assert.True(cancelled)
            Assert.False(selectedAny)
        End Using
    End Sub

    <Fact>
    Public Sub OkStaysDisabledForAnEmptyListAndRaisesNoSelection()
        Using form = NewLookupForm(New RalvelixBindingListView(Of Person))
            ' okEnabled starts True, so the assertion only passes if the action ran and read a
            ' disabled button.
            Dim okEnabled As Boolean = True
            Dim selectedAny As Boolean
            AddHandler form.ObjectSelected, Sub(s, e) selectedAny = True
            Dialogs.WhenShown(Of TestLookupForm)(Sub(f) okEnabled = f.Ok.Enabled)
            ' The action leaves the form open, so Dialogs.WhenShown closes it and ShowDialog
            ' returns.
            form.ShowDialog()
            Assert.False(okEnabled)
            Assert.False(selectedAny)
        End Using
    End Sub

    <Fact>
    Public Sub SearchAsYouTypeSelectsHeaderSortsAndAutoFilterNarrowsTheRows()
        Dim data = People()
        Using form = NewLookupForm(data)
            form.Show()
            ' DoEvents lets the form finish loading, so the starting sort is applied before the
            ' checks.
            Application.DoEvents()
            Dim control = form.Lookup

            ' The first column is the search column and is sorted ascending on load.
            Assert.Equal("Adams", DirectCast(control.DataSource, IList)(0).Name)

            ' Typing selects the first row starting with the text.
            Dim box = control.LookupTextBox
            ' KeyDown, setting the text, then KeyUp imitate a keystroke; "mi" matches Miller,
            ' which is data(2), though its capital letter differs.
            Dialogs.Raise(box, "OnKeyDown", New KeyEventArgs(Keys.M))
            box.Text = "mi"
            Dialogs.Raise(box, "OnKeyUp", New KeyEventArgs(Keys.M))
            Assert.Same(data(2), control.CurrentSelection)

            ' A click on the City header makes it the search column, sorted ascending; a second
            ' click sorts it descending.
            Dim grid = control.LookupDataGridView
            ' Row index -1 is the header row, so this is the City header's rectangle; the click
            ' lands 5 pixels in from its left edge, at half its height.
            Dim header = grid.GetCellDisplayRectangle(1, -1, False)
            Dim click As New MouseEventArgs(MouseButtons.Left, 1, header.Left + 5, header.Top + header.Height \ 2, 0)
            Dialogs.Raise(grid, "OnMouseClick", click)
            Assert.Equal("Austin", DirectCast(control.DataSource, IList)(0).City)
            Dialogs.Raise(grid, "OnMouseClick", click)
            ' The first click sorts City ascending, putting Austin first; the second reverses it,
            ' putting Chicago first.
            Assert.Equal("Chicago", DirectCast(control.DataSource, IList)(0).City)

            ' The City header's drop-down lists the cities; unchecking Austin leaves two rows.
            Dim headerCell = DirectCast(grid.Columns(1).HeaderCell, DataGridViewAutoFilterColumnHeaderCell)
            ' LoadFilterValues fills the header's filter list without opening its drop-down.
            headerCell.LoadFilterValues()
            Dim nodes = headerCell.FilterControl.bindingSource.Cast(Of StringFilterNode)().ToList()
            ' The list starts with "(Select All)", followed by each distinct city once.
            Assert.Equal({"(Select All)", "Austin", "Boston", "Chicago"}, nodes.Select(Function(n) n.Value).ToArray())
            nodes.First(Function(n) n.Value = "Austin").CheckState = CheckState.Unchecked
            headerCell.FilterControl.btnOk.PerformClick()
            ' Two people live in Austin, so unchecking it leaves 4 - 2 = 2 rows.
            Assert.Equal(2, control.ItemCount)
            Assert.False(headerCell.Filter.IsEmpty)
            form.Close()
        End Using
    End Sub

    <Fact>
    Public Sub TheSearchLeavesAHiddenColumnAndDownStopsAtTheLastRow()
        Using form = NewLookupForm(People())
            form.Show()
            Application.DoEvents()
            Dim control = form.Lookup

            ' Hiding the Name search column moves the search to City, sorted ascending. Mono's grid
            ' raises no ColumnStateChanged for it, so the test raises it as .NET's grid does.
            control.Columns(0).Visible = False
            ' The event is raised for the hidden Name column, which moves the search to City.
            Dialogs.Raise(control.LookupDataGridView, "OnColumnStateChanged", New DataGridViewColumnStateChangedEventArgs(control.Columns(0), DataGridViewElementStates.Visible))
            Assert.Equal("Austin", DirectCast(control.DataSource, IList)(0).City)

            ' Down on the last row keeps it selected.
            control.SelectLastRow()
            ' Sorted by City, the rows run Austin, Austin, Boston, Chicago, so the last row is
            ' Chicago, and Down leaves it selected.
            Dialogs.Raise(control.LookupTextBox, "OnKeyDown", New KeyEventArgs(Keys.Down))
            Assert.Equal("Chicago", control.CurrentSelection.City)
            form.Close()
        End Using
    End Sub

End Class
