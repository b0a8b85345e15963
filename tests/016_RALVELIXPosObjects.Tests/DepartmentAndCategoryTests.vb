Imports RALVELIX.Common
Imports RALVELIX.PosObjects
Imports RALVELIX.PosObjects.Forms
Imports RALVELIX.PosObjects.Processes

Public Class DepartmentAndCategoryTests

    Private Shared Sub SelectRow(ByVal form As Form, ByVal grid As String, ByVal code As String)
        Dim view As DataGridView = UiDriver.Find(Of DataGridView)(form, grid)
        Dim row As DataGridViewRow = view.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells(0).Value) = code)
        view.CurrentCell = row.Cells(0)
    End Sub

    Private Shared Function EnterGroup(ByVal code As String, ByVal name As String) As Action(Of ItemGroupPropertiesForm)
        Return Sub(f)
                   UiDriver.SetText(f, "txtCode", code)
                   UiDriver.SetText(f, "txtName", name)
                   UiDriver.Click(f, "btnOk")
               End Sub
    End Function

    ''' <summary>
    ''' A department and one of its categories are added; a second department with the same code
    ''' is refused.
    ''' </summary>
    <Fact>
    Public Sub DepartmentAndCategoryAreAddedAndDuplicateCodeRefused()
        StoreDatabase.Execute("DELETE FROM [Category] WHERE [Code] = 'T16C'")
        StoreDatabase.Execute("DELETE FROM [Department] WHERE [Code] = 'T16D'")
        Dim messages As New List(Of String)
        Using process As New DepartmentAndCategoryEditProcessController(ConnectionManager.PrimaryConnection)
            Dim driver As New UiDriver()
            driver.When(Of DepartmentAndCategoryPropertiesForm)(Sub(f) UiDriver.Click(f, "btnNewDepartment")) _
                .When(EnterGroup("T16D", "Tester016 Department")) _
                .When(Of DepartmentAndCategoryPropertiesForm)(Sub(f)
                                                                 SelectRow(f, "rdgvDepartments", "T16D")
                                                                 UiDriver.Click(f, "btnNewCategory")
                                                             End Sub) _
                .When(EnterGroup("T16C", "Tester016 Category")) _
                .When(Of DepartmentAndCategoryPropertiesForm)(Sub(f) UiDriver.Click(f, "btnNewDepartment")) _
                .When(EnterGroup("T16D", "Tester016 Other")) _
                .Answer("OK", messages) _
                .When(Of ItemGroupPropertiesForm)(Sub(f) UiDriver.Click(f, "btnCancel")) _
                .When(Of DepartmentAndCategoryPropertiesForm)(Sub(f) UiDriver.Click(f, "btnClose"))
            driver.Run(Sub() process.Start())
        End Using
        Assert.Equal(StoreDatabase.Text("DepartmentNameAndCodeMustBeUnique"), messages.Single())
        Assert.Equal(1, CInt(StoreDatabase.Execute("SELECT COUNT(*) FROM [Department] WHERE [Code] = 'T16D'")))
        Assert.Equal("Tester016 Category", StoreDatabase.Execute("SELECT [Category].[Name] FROM [Category] INNER JOIN [Department] ON [Category].[DepartmentID] = [Department].[ID] WHERE [Department].[Code] = 'T16D'"))
    End Sub

End Class
