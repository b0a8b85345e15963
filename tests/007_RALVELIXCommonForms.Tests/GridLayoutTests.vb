Imports RALVELIX.Common.Forms

Public Class GridLayoutTests

    Private Shared Function NewGrid(ByVal name As String) As RalvelixDataGridView
        Dim grid As New RalvelixDataGridView With {.Name = name, .Dock = DockStyle.Fill}
        For Each column In {"Number", "Name", "City"}
            grid.Columns.Add(column, column)
        Next
        Return grid
    End Function

    <Fact>
    Public Sub TheColumnChooserHidesAndReordersColumns()
        Using form As New Form()
            Dim grid = NewGrid("chooserGrid")
            form.Controls.Add(grid)
            Using selector As New DataGridViewColumnSelector()
                selector.DataGridView = grid
                form.Show()

                ' Opening the grid's menu adds the chooser's item.
                grid.ContextMenuStrip.Show(grid, Point.Empty)
                Dim item = grid.ContextMenuStrip.Items.Cast(Of ToolStripItem)().Single(Function(i) i.Text = "Show / Hide Columns...")
                grid.ContextMenuStrip.Close()

                Dim result As DialogResult
                Dialogs.WhenShown(Of ShowHideColumnForm)(
                    Sub(chooser)
                        ' Rows follow DisplayIndex: hide Number, then move Name below City.
                        chooser.dgvMain.Rows(0).Cells(0).Value = False
                        chooser.dgvMain.CurrentCell = chooser.dgvMain(1, 1)
                        chooser.btnMoveDown.PerformClick()
                        chooser.btnOk.PerformClick()
                        result = chooser.DialogResult
                    End Sub)
                item.PerformClick()

                Assert.Equal(DialogResult.OK, result)
                Assert.False(grid.Columns("Number").Visible)
                Assert.True(grid.Columns("City").DisplayIndex < grid.Columns("Name").DisplayIndex)
            End Using
            form.Close()
        End Using
    End Sub

    <Fact>
    Public Sub TheSerializerSavesTheLayoutAndReadsItBack()
        Dim grid = NewGrid("serializerGrid")
        grid.Columns("Name").Visible = False
        grid.Columns("City").DisplayIndex = 0
        RalvelixDataGridViewSettingsSerializer.SaveSettings(grid)

        Dim restored = NewGrid("serializerGrid")
        RalvelixDataGridViewSettingsSerializer.ReadSettings(restored)
        Assert.False(restored.Columns("Name").Visible)
        Assert.Equal(0, restored.Columns("City").DisplayIndex)
        Assert.Equal(1, restored.Columns("Number").DisplayIndex)

        ' A grid without a saved entry keeps its layout; a grid without a name is refused.
        Dim other = NewGrid("neverSavedGrid")
        RalvelixDataGridViewSettingsSerializer.ReadSettings(other)
        Assert.True(other.Columns("Name").Visible)
        Assert.Throws(Of InvalidOperationException)(Sub() RalvelixDataGridViewSettingsSerializer.SaveSettings(NewGrid("")))
    End Sub

End Class
