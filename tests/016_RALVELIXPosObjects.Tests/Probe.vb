Imports RALVELIX.Common
Imports RALVELIX.PosObjects
Imports RALVELIX.PosObjects.Forms
Imports RALVELIX.PosObjects.Processes
Imports RALVELIX.PosObjects.ReadOnly
Public Class ProbeTests
    <Fact>
    Public Sub Probe()
        Dim info As String = ""
        Using process As New ItemLookupProcessController(ConnectionManager.PrimaryConnection)
            Dim driver As New UiDriver()
            driver.When(Of EditableObjectLookupForm)(Function(f) UiDriver.Find(Of Button)(f, "btnNew").Enabled, Sub(f) UiDriver.Click(f, "FindButton")) _
                .When(Of FindForm)(Sub(f)
                                       UiDriver.Find(Of ComboBox)(f, "cmbSearch").Text = "e"
                                       UiDriver.Find(Of CheckedListBox)(f, "clbFields").SetItemChecked(1, True)
                                       UiDriver.Click(f, "btnFindNow")
                                   End Sub) _
                .When(Of FindForm)(Sub(f)
                                       Dim grid As DataGridView = UiDriver.Find(Of DataGridView)(f, "rdgvResults")
                                       info &= "rows=" & grid.Rows.Count & " cols=" & grid.Columns.Count
                                       For Each c As DataGridViewColumn In grid.Columns
                                           info &= " [" & c.DataPropertyName & " bound=" & c.IsDataBound & "]"
                                       Next
                                       For Each r As DataGridViewRow In grid.Rows
                                           info &= vbLf & String.Join("|", r.Cells.Cast(Of DataGridViewCell).Select(Function(c) "" & System.Convert.ToString(c.Value) & "/" & System.Convert.ToString(c.FormattedValue)))
                                       Next
                                       UiDriver.Click(f, "btnCancel")
                                   End Sub) _
                .When(Of EditableObjectLookupForm)(Sub(f) UiDriver.Click(f, "ButtonCancel"))
            driver.Run(Sub() process.LookupObjects(LookupProcessModes.Editable Or LookupProcessModes.EnableFind))
        End Using
        Throw New Exception(info)
    End Sub
End Class
