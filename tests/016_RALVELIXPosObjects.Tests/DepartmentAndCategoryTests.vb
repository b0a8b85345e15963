Imports RALVELIX.Common
Imports RALVELIX.PosObjects
Imports RALVELIX.PosObjects.Forms
Imports RALVELIX.PosObjects.Processes

Public Class DepartmentAndCategoryTests

    ''' <summary>Clicks the row of the given code with the mouse, which selects it and its grid.</summary>
    Private Shared Sub SelectRow(ByVal form As Form, ByVal grid As String, ByVal code As String)
        Dim view As DataGridView = UiDriver.Find(Of DataGridView)(form, grid)
        ' First throws when no row's first cell holds the code, so a missing row fails the test at
        ' once.
        Dim row As DataGridViewRow = view.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells(0).Value) = code)
        view.CurrentCell = row.Cells(0)
        ' The press lands two pixels inside the cell's displayed rectangle: a cell drawn at X 40,
        ' Y 22 is pressed at 42, 24.
        Dim cell As Drawing.Rectangle = view.GetCellDisplayRectangle(0, row.Index, False)
        Dim press As New MouseEventArgs(MouseButtons.Left, 1, cell.X + 2, cell.Y + 2, 0)
        For Each handler As String In {"OnMouseDown", "OnMouseUp"}
            ' OnMouseDown and OnMouseUp are protected members of Control, so they are found by
            ' reflection with NonPublic and invoked on the grid with the same press, down before
            ' up, raising the grid's mouse events as a real click would.
            GetType(Control).GetMethod(handler, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(view, New Object() {press})
        Next
    End Sub

    Private Shared Function Names(ByVal form As Form, ByVal grid As String) As String()
        ' Reads the second column of each row, the one these tests compare with names.
        Return UiDriver.Find(Of DataGridView)(form, grid).Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(1).Value)).ToArray()
    End Function

    ''' <summary>
    ''' Returns one step that fills code and name on ItemGroupPropertiesForm and presses OK; it
    ''' serves both departments and categories.
    ''' </summary>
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
            ' Each New opens ItemGroupPropertiesForm. The third adds a department that reuses the
            ' code "T16D"; its refusal is answered OK and recorded, then that form is cancelled
            ' and the main form closed.
            driver.When(Of DepartmentAndCategoryPropertiesForm)(Sub(f) UiDriver.Click(f, "btnNewDepartment")) _
                .When(EnterGroup("T16D", "Tester016 Department")) _
                .When(Of DepartmentAndCategoryPropertiesForm)(Sub(f)
                                                                 ' The department is clicked before New Category, so
                                                                 ' the new category gets that department, which the
                                                                 ' join below checks.
                                                                 SelectRow(f, "rdgvDepartments", "T16D")
                                                                 UiDriver.Click(f, "btnNewCategory")
                                                             End Sub) _
                .When(EnterGroup("T16C", "Tester016 Category")) _
                .When(Of DepartmentAndCategoryPropertiesForm)(Sub(f) UiDriver.Click(f, "btnNewDepartment")) _
                .When(EnterGroup("T16D", "Tester016 Other")) _
                .Answer("OK", messages) _
                .When(Of ItemGroupPropertiesForm)(Sub(f) UiDriver.Click(f, "btnCancel")) _
                .When(Of DepartmentAndCategoryPropertiesForm)(Sub(f) UiDriver.Click(f, "btnClose"))
            ' Run calls Start while the steps answer each form it shows.
            driver.Run(Sub() process.Start())
        End Using
        ' The refusal message is the text stored under DepartmentNameAndCodeMustBeUnique, and only
        ' one "T16D" department exists afterwards.
        Assert.Equal(StoreDatabase.Text("DepartmentNameAndCodeMustBeUnique"), messages.Single())
        Assert.Equal(1, CInt(StoreDatabase.Execute("SELECT COUNT(*) FROM [Department] WHERE [Code] = 'T16D'")))
        Assert.Equal("Tester016 Category", StoreDatabase.Execute("SELECT [Category].[Name] FROM [Category] INNER JOIN [Department] ON [Category].[DepartmentID] = [Department].[ID] WHERE [Department].[Code] = 'T16D'"))
    End Sub

    ''' <summary>
    ''' Properties and Delete act on the grid last clicked, also after a dialog has closed; a renamed
    ''' category keeps its new name when its department is chosen again; Delete answered No keeps
    ''' the row.
    ''' </summary>
    <Fact>
    Public Sub RenamedCategoryKeepsItsNameAndDeleteNoKeepsTheRow()
        StoreDatabase.Execute("DELETE FROM [Category] WHERE [Code] = 'T16RC'")
        StoreDatabase.Execute("DELETE FROM [Department] WHERE [Code] IN ('T16R1', 'T16R2')")
        StoreDatabase.Execute("INSERT INTO [Department] ([Code], [Name]) VALUES ('T16R1', 'Tester016 R1'), ('T16R2', 'Tester016 R2')")
        StoreDatabase.Execute("INSERT INTO [Category] ([Code], [Name], [DepartmentID]) SELECT 'T16RC', 'Tester016 Old', [ID] FROM [Department] WHERE [Code] = 'T16R1'")
        Dim messages As New List(Of String)
        Dim shown As New List(Of String())
        Using process As New DepartmentAndCategoryEditProcessController(ConnectionManager.PrimaryConnection)
            Dim driver As New UiDriver()
            ' The first step waits until the department grid lists "Tester016 R2", that is, until
            ' both fixture departments have loaded.
            driver.When(Of DepartmentAndCategoryPropertiesForm)(Function(f) Names(f, "rdgvDepartments").Contains("Tester016 R2"),
                                                               Sub(f)
                                                                   SelectRow(f, "rdgvDepartments", "T16R1")
                                                                   SelectRow(f, "rdgvCategories", "T16RC")
                                                                   ' Because the category grid was clicked last,
                                                                   ' Properties opens the category rather than its
                                                                   ' department.
                                                                   UiDriver.Click(f, "btnProperties")
                                                               End Sub) _
                .When(EnterGroup("T16RC", "Tester016 New")) _
                .When(Of DepartmentAndCategoryPropertiesForm)(Sub(f)
                                                                 ' Choosing R2 and then R1 again reloads R1's
                                                                 ' categories, so the captured names show whether the
                                                                 ' rename to "Tester016 New" survived.
                                                                 SelectRow(f, "rdgvDepartments", "T16R2")
                                                                 SelectRow(f, "rdgvDepartments", "T16R1")
                                                                 shown.Add(Names(f, "rdgvCategories"))
                                                                 SelectRow(f, "rdgvCategories", "T16RC")
                                                                 ' Delete acts on the category grid, which was
                                                                 ' clicked last; its prompt is answered No.
                                                                 UiDriver.Click(f, "btnDelete")
                                                             End Sub) _
                .Answer("No", messages) _
                .When(Of DepartmentAndCategoryPropertiesForm)(Sub(f)
                                                                 shown.Add(Names(f, "rdgvCategories"))
                                                                 ' After the dialog has closed, clicking the
                                                                 ' department grid makes Delete act on a department,
                                                                 ' so the second prompt must be the department one.
                                                                 SelectRow(f, "rdgvDepartments", "T16R2")
                                                                 UiDriver.Click(f, "btnDelete")
                                                             End Sub) _
                .Answer("No", messages) _
                .When(Of DepartmentAndCategoryPropertiesForm)(Sub(f)
                                                                 shown.Add(Names(f, "rdgvDepartments"))
                                                                 UiDriver.Click(f, "btnClose")
                                                             End Sub)
            driver.Run(Sub() process.Start())
        End Using
        ' The two prompts arrive in this order, category first, which proves each Delete followed
        ' the grid last clicked.
        Assert.Equal({StoreDatabase.Text("DeleteCategoryPrompt"), StoreDatabase.Text("DeleteDepartmentPrompt")}, messages)
        Assert.Contains("Tester016 New", shown(0))
        Assert.Contains("Tester016 New", shown(1))
        ' Answering No left "Tester016 R2" in the department list.
        Assert.Contains("Tester016 R2", shown(2))
        ' The rename was saved to the database, not only shown in the grid.
        Assert.Equal("Tester016 New", StoreDatabase.Execute("SELECT [Name] FROM [Category] WHERE [Code] = 'T16RC'"))
    End Sub

End Class
