Imports RALVELIX.Common.Forms
Imports RALVELIX.Data

Partial Public Class Jobs

    ''' <summary>A row of the lookup and grid jobs.</summary>
    Public Class ExampleCustomer
        ''' <summary>
        ''' Each property set here is bound by name through the DataPropertyName values in
        ''' ExampleColumns, so a renamed property would leave its column empty.
        ''' </summary>
        Public Sub New(ByVal accountNumber As String, ByVal name As String, ByVal city As String)
            Me.AccountNumber = accountNumber
            Me.Name = name
            Me.City = city
        End Sub
        Public Property AccountNumber As String
        Public Property Name As String
        Public Property City As String
    End Class

    ''' <summary>
    ''' A new list is built on every call, so the lookup and the grid jobs never share rows; two of
    ''' the five customers are in Austin, so filtering City on Austin leaves 1001 and 1003.
    ''' </summary>
    Private Shared Function ExampleCustomers() As RalvelixBindingListView(Of ExampleCustomer)
        Dim list As New RalvelixBindingListView(Of ExampleCustomer)
        list.Add(New ExampleCustomer("1001", "Smith", "Austin"))
        list.Add(New ExampleCustomer("1002", "Adams", "Boston"))
        list.Add(New ExampleCustomer("1003", "Miller", "Austin"))
        list.Add(New ExampleCustomer("1004", "Baker", "Chicago"))
        list.Add(New ExampleCustomer("1005", "Clark", "Denver"))
        Return list
    End Function

    ''' <summary>
    ''' A fresh array is returned each time because a DataGridView column can belong to only one
    ''' grid; each DataPropertyName must match an ExampleCustomer property.
    ''' </summary>
    Private Shared Function ExampleColumns() As DataGridViewColumn()
        Return {New DataGridViewAutoFilterTextBoxColumn With {.Name = "AccountNumber", .DataPropertyName = "AccountNumber", .HeaderText = "Account"},
                New DataGridViewAutoFilterTextBoxColumn With {.Name = "Name", .DataPropertyName = "Name", .HeaderText = "Name"},
                New DataGridViewAutoFilterTextBoxColumn With {.Name = "City", .DataPropertyName = "City", .HeaderText = "City"}}
    End Function

    ''' <summary>The About box of the running application.</summary>
    Public Shared Sub Job_AboutForm()
        AboutForm.ShowAsDialog()
    End Sub

    ''' <summary>
    ''' The logon dialog with the primary and headquarters connections; the caller's handler
    ''' accepts user "admin" with password "admin".
    ''' </summary>
    Public Shared Sub Job_LoginForm()
        ' ShowHeadquartersConnection makes the dialog show the headquarters connection next to the
        ' primary one.
        Using form As New LoginForm With {.ApplicationName = "RALVELIX example", .ShowHeadquartersConnection = True}
            ' The handler sets e.Cancel for every pair except admin and admin, leaving LoginForm
            ' to refuse the logon.
            AddHandler form.LogOnRequested, Sub(sender, e) e.Cancel = Not (e.UserName = "admin" AndAlso e.Password = "admin")
            MessageBox.Show("Dialog result: " & form.ShowDialog().ToString(), "Log on")
        End Using
    End Sub

    ''' <summary>A customer lookup: type to search, click a header to sort, filter from its arrow.</summary>
    Public Shared Sub Job_LookupForm()
        ' With AllowMultipleSelection set, CurrentSelections can hold more than one customer.
        Using form As New LookupForm With {.Text = "Customers", .AllowMultipleSelection = True}
            form.Columns.AddRange(ExampleColumns())
            form.DataSource = ExampleCustomers()
            If form.ShowDialog() = DialogResult.OK Then
                ' Each selection is cast back to ExampleCustomer, which holds here because the
                ' data source is an ExampleCustomer list.
                MessageBox.Show(String.Join(", ", form.CurrentSelections.Select(Function(c) DirectCast(c, ExampleCustomer).Name)), "Selected")
            Else
                ' Any result other than OK, including closing the window, ends up here.
                MessageBox.Show("Nothing selected.", "Lookup")
            End If
        End Using
    End Sub

    ''' <summary>
    ''' A grid whose menu (right click) opens the column chooser; the layout is saved when the window
    ''' is closed and read back when it opens again.
    ''' </summary>
    Public Shared Sub Job_DataGridViewColumnSelector()
        Using form As New Form With {.Text = "Customers grid (right click for columns)", .Width = 500, .Height = 300}
            ' AutoGenerateColumns is False, so the grid shows only the three columns from
            ' ExampleColumns.
            Dim grid As New RalvelixDataGridView With {.Name = "exampleCustomersGrid", .Dock = DockStyle.Fill, .AutoGenerateColumns = False}
            grid.Columns.AddRange(ExampleColumns())
            grid.DataSource = ExampleCustomers()
            form.Controls.Add(grid)
            ' The selector is attached to the grid to supply its right-click column chooser, and
            ' is disposed only after the dialog has closed.
            Dim selector As New DataGridViewColumnSelector With {.DataGridView = grid}
            ' Settings are read on Shown, once the grid is displayed with its columns and data, so
            ' the saved layout has columns to apply to.
            AddHandler form.Shown, Sub() RalvelixDataGridViewSettingsSerializer.ReadSettings(grid)
            form.ShowDialog()
            ' Saving runs after ShowDialog returns, while the Using block still keeps the form and
            ' grid alive.
            RalvelixDataGridViewSettingsSerializer.SaveSettings(grid)
            selector.Dispose()
        End Using
    End Sub

    ''' <summary>Currency, percentage and numeric text boxes with their error styles.</summary>
    Public Shared Sub Job_RalvelixTextBox()
        Using form As New Form With {.Text = "Text box styles", .Width = 360, .Height = 200}
            Dim panel As New TableLayoutPanel With {.Dock = DockStyle.Fill, .ColumnCount = 2}
            ' The panel has two columns and fills row by row, so each caption lands to the left of
            ' its box.
            Dim add = Sub(caption As String, box As RalvelixTextBox)
                          panel.Controls.Add(New Label With {.Text = caption, .AutoSize = True})
                          box.Width = 180
                          panel.Controls.Add(box)
                      End Sub
            ' The currency box rejects invalid keystrokes and negative values, and marks an error
            ' by changing its back colour.
            add("Currency (back colour)", New RalvelixTextBox With {.TextBoxStyle = RalvelixTextBoxStyle.Currency, .SuppressInvalidInput = True, .PreventNegativeValue = True, .ErrorStyle = RalvelixTextBoxErrorStyles.BackColor})
            ' ErrorStyle is a flag set: Or combines the two, so this box shows both a tooltip and
            ' a back colour.
            add("Percentage (tooltip)", New RalvelixTextBox With {.TextBoxStyle = RalvelixTextBoxStyle.Percentage, .ErrorStyle = RalvelixTextBoxErrorStyles.Tooltip Or RalvelixTextBoxErrorStyles.BackColor})
            add("Numeric (message box)", New RalvelixTextBox With {.TextBoxStyle = RalvelixTextBoxStyle.Numeric, .ErrorStyle = RalvelixTextBoxErrorStyles.MessageBox})
            form.Controls.Add(panel)
            form.ShowDialog()
        End Using
    End Sub

    ''' <summary>The two state pickers.</summary>
    Public Shared Sub Job_StateComboBox()
        Using form As New Form With {.Text = "States", .Width = 320, .Height = 160}
            Dim states As New StateComboBox With {.Location = New Point(12, 12), .Width = 280}
            ' Only this second picker includes the Canadian provinces.
            Dim provinces As New RalvelixStateComboBox With {.Location = New Point(12, 48), .Width = 280, .IncludeCanadianProvinces = True}
            Dim chosen As New Label With {.Location = New Point(12, 84), .AutoSize = True}
            ' Both pickers write into the same label, so it shows whichever changed last.
            AddHandler states.SelectedStateChanged, Sub() chosen.Text = states.SelectedState.ToLongStateString()
            AddHandler provinces.SelectedIndexChanged, Sub() chosen.Text = provinces.Text
            form.Controls.AddRange({states, provinces, chosen})
            ' The list is bound, so a state can be chosen once the form shows it.
            AddHandler form.Shown, Sub() states.SelectedState = New State(StateName.Texas)
            form.ShowDialog()
        End Using
    End Sub

    ''' <summary>A tab control with its second page disabled, and a selection browser.</summary>
    Public Shared Sub Job_RalvelixTabControl()
        Using form As New Form With {.Text = "Tabs and selection browser", .Width = 420, .Height = 260}
            Dim tabs As New RalvelixTabControl With {.Dock = DockStyle.Fill}
            ' The page titled as disabled is the second, at index 1.
            For Each title In {"General", "Prices (disabled)", "Notes"}
                tabs.TabPages.Add(title)
            Next
            ' DisablePage takes the zero-based index, so 1 disables Prices.
            tabs.DisablePage(1)
            Dim browser As New RalvelixSelectionBrowser With {.Location = New Point(12, 12), .Width = 300, .Text = "Customer 1001"}
            Dim events As New Label With {.Location = New Point(12, 48), .AutoSize = True, .Text = "Click the buttons of the browser."}
            AddHandler browser.LookupSelection, Sub() events.Text = "LookupSelection raised"
            ' The ClearSelection handler clears the browser itself and then reports the event.
            AddHandler browser.ClearSelection, Sub()
                                                   browser.Clear()
                                                   events.Text = "ClearSelection raised"
                                               End Sub
            ' The browser and its event label sit on the first page, which is the enabled one.
            tabs.TabPages(0).Controls.AddRange({browser, events})
            form.Controls.Add(tabs)
            form.ShowDialog()
        End Using
    End Sub

End Class
