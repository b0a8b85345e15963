Imports RALVELIX.Common
Imports RALVELIX.Pos.Editors
Imports RALVELIX.Pos.Editors.RmsStyle

Public Class ReasonCodeEditorTests

    <Fact>
    Public Sub ListIsFilteredByTypeAndANewReasonCodeIsSaved()
        Dim prefix As String = "R012" & DateTime.Now.ToString("HHmmssfff")
        StoreDatabase.Execute("INSERT INTO [ReasonCode] ([Code], [Description], [Type]) VALUES (@p0, 'No sale 012', @p1)", prefix & "N", CInt(ReasonCodeType.NoSale))
        StoreDatabase.Execute("INSERT INTO [ReasonCode] ([Code], [Description], [Type]) VALUES (@p0, 'Drop 012', @p1)", prefix & "D", CInt(ReasonCodeType.Drop))
        Dim listed As String() = Nothing
        Try
            Using editor As New ReasonCodeEditor(ConnectionManager.PrimaryConnection)
                Dim driver As New UiDriver()
                driver.When(Of EntityLookupForm)(AddressOf ItemEditorTests.Ready,
                                                 Sub(f)
                                                     listed = DirectCast(f.DataSource, IEnumerable(Of IReasonCode)).Select(Function(r) r.Code).Where(Function(c) c.StartsWith(prefix)).ToArray()
                                                     UiDriver.Click(f, "NewButton")
                                                 End Sub) _
                    .When(Of ReasonCodePropertiesForm)(Sub(f)
                                                           UiDriver.SetText(f, "txtCode", prefix & "X")
                                                           UiDriver.SetText(f, "txtDescription", "New 012")
                                                           UiDriver.Click(f, "btnOk")
                                                       End Sub) _
                    .When(Of EntityLookupForm)(Sub(f) UiDriver.Click(f, "CloseButton"))
                driver.Run(Sub() editor.LookupEntities(LookupOptions.All, Nothing, Nothing, ReasonCodeTypes.NoSale))
            End Using
            Assert.Equal({prefix & "N"}, listed)
            Assert.Equal("New 012", StoreDatabase.Execute("SELECT [Description] FROM [ReasonCode] WHERE [Code] = @p0", prefix & "X"))
        Finally
            StoreDatabase.Execute("DELETE FROM [ReasonCode] WHERE [Code] LIKE @p0", prefix & "%")
        End Try
    End Sub

End Class
