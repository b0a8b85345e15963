Imports RALVELIX.Common
Imports RALVELIX.Pos.Editors
Imports RALVELIX.Pos.Editors.RmsStyle

''' <summary>
''' Drives ReasonCodeEditor through its lookup and properties forms and checks the type filter,
''' creation, and editing against the ReasonCode table.
''' </summary>
Public Class ReasonCodeEditorTests

    <Fact>
    Public Sub ListIsFilteredByTypeAndANewReasonCodeIsSaved()
        ' Every row this test writes starts with this prefix and ends in one letter (N, D or X).
        ' This keeps the LIKE cleanup and the prefix filter on the listed codes limited to this
        ' test's rows.
        Dim prefix As String = "R012" & DateTime.Now.ToString("HHmmssfff")
        ' Type is stored as the integer value of ReasonCodeType.
        StoreDatabase.Execute("INSERT INTO [ReasonCode] ([Code], [Description], [Type]) VALUES (@p0, 'No sale 012', @p1)", prefix & "N", CInt(ReasonCodeType.NoSale))
        StoreDatabase.Execute("INSERT INTO [ReasonCode] ([Code], [Description], [Type]) VALUES (@p0, 'Drop 012', @p1)", prefix & "D", CInt(ReasonCodeType.Drop))
        Dim listed As String() = Nothing
        Try
            Using editor As New ReasonCodeEditor(ConnectionManager.PrimaryConnection)
                Dim driver As New UiDriver()
                ' The chained handlers describe the expected form sequence. First the lookup
                ' appears and NewButton is clicked, then the properties form is filled in and
                ' confirmed, and finally the lookup is shown again and closed.
                driver.When(Of EntityLookupForm)(AddressOf ItemEditorTests.Ready,
                                                 Sub(f)
                                                     ' The listing is captured on the first lookup,
                                                     ' before the new code exists. Only codes with this
                                                     ' run's prefix are kept, so other rows in the table
                                                     ' do not affect the assertion.
                                                     listed = DirectCast(f.DataSource, IEnumerable(Of IReasonCode)).Select(Function(r) r.Code).Where(Function(c) c.StartsWith(prefix)).ToArray()
                                                     UiDriver.Click(f, "NewButton")
                                                 End Sub) _
                    .When(Of ReasonCodePropertiesForm)(Sub(f)
                                                           UiDriver.SetText(f, "txtCode", prefix & "X")
                                                           UiDriver.SetText(f, "txtDescription", "New 012")
                                                           UiDriver.Click(f, "btnOk")
                                                       End Sub) _
                    .When(Of EntityLookupForm)(Sub(f) UiDriver.Click(f, "CloseButton"))
                ' The filter is ReasonCodeTypes.NoSale, so of the two inserted rows only the
                ' NoSale one should be listed.
                driver.Run(Sub() editor.LookupEntities(LookupOptions.All, Nothing, Nothing, ReasonCodeTypes.NoSale))
            End Using
            ' The Drop row must be missing from the listing, and the X row did not exist yet when
            ' the listing was captured.
            Assert.Equal({prefix & "N"}, listed)
            ' Execute is used here as a scalar query that returns the single Description column
            ' value.
            Assert.Equal("New 012", StoreDatabase.Execute("SELECT [Description] FROM [ReasonCode] WHERE [Code] = @p0", prefix & "X"))
        Finally
            StoreDatabase.Execute("DELETE FROM [ReasonCode] WHERE [Code] LIKE @p0", prefix & "%")
        End Try
    End Sub

    <Fact>
    Public Sub EveryReasonCodeIsListedAndAChosenTypeIsSavedShownAndEditedAgain()
        ' A different prefix letter from the other test keeps the two tests' rows and cleanups
        ' apart.
        Dim prefix As String = "J012" & DateTime.Now.ToString("HHmmssfff")
        StoreDatabase.Execute("INSERT INTO [ReasonCode] ([Code], [Description], [Type]) VALUES (@p0, 'Drop 012', @p1)", prefix & "D", CInt(ReasonCodeType.Drop))
        Dim listed As String() = Nothing
        ' A value of -1 means the edit pass of the properties form never ran.
        Dim shownIndex As Integer = -1
        Try
            Using editor As New ReasonCodeEditor(ConnectionManager.PrimaryConnection)
                Dim driver As New UiDriver()
                ' With ReasonCodeTypes.Any, the Drop row must appear in the first listing.
                driver.When(Of EntityLookupForm)(AddressOf ItemEditorTests.Ready,
                                                 Sub(f)
                                                     listed = DirectCast(f.DataSource, IEnumerable(Of IReasonCode)).Select(Function(r) r.Code).Where(Function(c) c.StartsWith(prefix)).ToArray()
                                                     UiDriver.Click(f, "NewButton")
                                                 End Sub) _
                    .When(Of ReasonCodePropertiesForm)(Sub(f)
                                                           UiDriver.SetText(f, "txtCode", prefix & "M")
                                                           UiDriver.SetText(f, "txtDescription", "Manual 012")
                                                           ' Choosing combo index 1 is expected to store
                                                           ' ReasonCodeType.InventoryManualAdjustment, as the
                                                           ' assertion on the saved Type checks.
                                                           UiDriver.Find(Of ComboBox)(f, "cmbType").SelectedIndex = 1
                                                           UiDriver.Click(f, "btnOk")
                                                       End Sub) _
                    .When(Of EntityLookupForm)(Sub(f)
                                                   ' On the second appearance of the lookup, the newly
                                                   ' saved row is selected by its code and reopened for
                                                   ' editing.
                                                   f.SelectEntity(DirectCast(f.DataSource, IEnumerable(Of IReasonCode)).First(Function(r) r.Code = prefix & "M"))
                                                   UiDriver.Click(f, "PropertiesButton")
                                               End Sub) _
                    .When(Of ReasonCodePropertiesForm)(Sub(f)
                                                           ' The type index shown on reopening should again be
                                                           ' 1, which shows that the saved type round-trips
                                                           ' back into the combo.
                                                           shownIndex = UiDriver.Find(Of ComboBox)(f, "cmbType").SelectedIndex
                                                           UiDriver.SetText(f, "txtDescription", "Edited 012")
                                                           UiDriver.Click(f, "btnOk")
                                                       End Sub) _
                    .When(Of EntityLookupForm)(Sub(f) UiDriver.Click(f, "CloseButton"))
                ' As the example's job calls it.
                driver.Run(Sub() editor.LookupEntities(LookupOptions.All, Nothing, Nothing, ReasonCodeTypes.Any))
            End Using
            Assert.Equal({prefix & "D"}, listed)
            Assert.Equal(1, shownIndex)
            ' Both sides go through CInt because Execute returns an untyped scalar.
            Assert.Equal(CInt(ReasonCodeType.InventoryManualAdjustment), CInt(StoreDatabase.Execute("SELECT [Type] FROM [ReasonCode] WHERE [Code] = @p0", prefix & "M")))
            Assert.Equal("Edited 012", StoreDatabase.Execute("SELECT [Description] FROM [ReasonCode] WHERE [Code] = @p0", prefix & "M"))
        Finally
            StoreDatabase.Execute("DELETE FROM [ReasonCode] WHERE [Code] LIKE @p0", prefix & "%")
        End Try
    End Sub

End Class
