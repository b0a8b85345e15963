Imports RALVELIX.Common.Forms

Public Class GridLayoutTests

    ''' <summary>
    ''' Each grid gets the same three columns, named after their headers; the serializer stores and
    ''' finds a layout by the grid's Name.
    ''' </summary>
    Private Shared Function NewGrid(ByVal name As String) As RalvelixDataGridView
        Dim grid As New RalvelixDataGridView With {.Name = name, .Dock = DockStyle.Fill}
        For Each column In {"Number", "Name", "City"}
            grid.Columns.Add(column, column)
        Next
        Return grid
    End Function

    <Fact>
    Public Sub TheColumnChooserListsAndHidesColumns()
        Using form As New Form()
            Dim grid = NewGrid("chooserGrid")
            form.Controls.Add(grid)
            Using selector As New DataGridViewColumnSelector()
                ' Assigning the grid connects the chooser to it; the chooser's item appears in the
                ' grid's context menu only after that menu opens.
                selector.DataGridView = grid
                form.Show()

                ' Opening the grid's menu adds the chooser's item.
                grid.ContextMenuStrip.Show(grid, Point.Empty)
                ' Single fails if the item is missing or was added twice.
                Dim item = grid.ContextMenuStrip.Items.Cast(Of ToolStripItem)().Single(Function(i) i.Text = "Show / Hide Columns...")
                grid.ContextMenuStrip.Close()

                Dim result As DialogResult
                Dim rows As String() = Nothing
                ' The action is queued before the menu item is clicked, because the click opens
                ' the chooser as a modal dialog.
                Dialogs.WhenShown(Of ShowHideColumnForm)(
                    Sub(chooser)
                        ' Rows follow DisplayIndex and show each column's header; untick Number.
                        rows = chooser.dgvMain.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(1).Value)).ToArray()
                        ' Cell 0 of each row is the visibility check box, and row 0 is the Number
                        ' column.
                        chooser.dgvMain.Rows(0).Cells(0).Value = False
                        chooser.btnOk.PerformClick()
                        result = chooser.DialogResult
                    End Sub)
                item.PerformClick()

                Assert.Equal(DialogResult.OK, result)
                Assert.Equal({"Number", "Name", "City"}, rows)
                Assert.False(grid.Columns("Number").Visible)
                Assert.True(grid.Columns("Name").Visible)
            End Using
            form.Close()
        End Using
    End Sub

    <Fact>
    Public Sub TheSerializerSavesTheLayoutAndReadsItBack()
        Dim grid = NewGrid("serializerGrid")
        grid.Columns("Name").Visible = False
        grid.Columns("City").DisplayIndex = 0
        ' The layout is saved under the name "serializerGrid", which the new grid below shares.
        RalvelixDataGridViewSettingsSerializer.SaveSettings(grid)

        ' Mono renumbers DisplayIndex differently from .NET when one is set, so the round trip is
        ' checked on the columns' visibility.
        Dim layout = Function(g As DataGridView) g.Columns.Cast(Of DataGridViewColumn)().Select(Function(c) c.Name & ":" & c.Visible).ToArray()

        Dim restored = NewGrid("serializerGrid")
        ' The fresh grid still shows Name, so it differs before ReadSettings and matches
        ' afterwards.
        Assert.NotEqual(layout(grid), layout(restored))
        RalvelixDataGridViewSettingsSerializer.ReadSettings(restored)
        Assert.Equal(layout(grid), layout(restored))

        ' A grid without a saved entry keeps its layout; a grid without a name is refused.
        Dim other = NewGrid("neverSavedGrid")
        ' No entry is stored under this name, so reading leaves every column as built.
        RalvelixDataGridViewSettingsSerializer.ReadSettings(other)
        Assert.True(other.Columns("Name").Visible)
        ' A grid with an empty name has nothing to save the layout under, so SaveSettings throws.
        Assert.Throws(Of InvalidOperationException)(Sub() RalvelixDataGridViewSettingsSerializer.SaveSettings(NewGrid("")))
    End Sub

End Class
