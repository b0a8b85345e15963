Imports RALVELIX.Common
Imports RALVELIX.PosObjects
Imports RALVELIX.PosObjects.Forms
Imports RALVELIX.PosObjects.Processes

Public Class ReasonCodeLookupTests

    Private Shared Function EnterCode(ByVal code As String) As Action(Of ReasonCodePropertiesForm)
        Return Sub(f)
                   UiDriver.SetText(f, "txtCode", code)
                   UiDriver.SetText(f, "txtDescription", "Tester016 reason")
                   UiDriver.Click(f, "btnOk")
               End Sub
    End Function

    ''' <summary>
    ''' Only the codes of the chosen styles are listed; a new code that repeats an existing one is
    ''' refused until it is changed.
    ''' </summary>
    <Fact>
    Public Sub CodesAreListedByStyleAndDuplicatesRefused()
        StoreDatabase.Execute("DELETE FROM [ReasonCode] WHERE [Code] LIKE 'T16%'")
        StoreDatabase.Execute("INSERT INTO [ReasonCode] ([Code], [Description], [Type]) VALUES ('T16NS1', 'No sale', @p0)", ReasonCodeType.NoSale)
        StoreDatabase.Execute("INSERT INTO [ReasonCode] ([Code], [Description], [Type]) VALUES ('T16DROP', 'Drop', @p0)", ReasonCodeType.Drop)
        Dim listed As New List(Of String)
        Dim messages As New List(Of String)
        Using process As New ReasonCodeLookupProcessController(ConnectionManager.PrimaryConnection)
            process.ReasonCodeStyles = ReasonCodeStyles.NoSale
            Dim driver As New UiDriver()
            driver.When(Of EditableObjectLookupForm)(Function(f) UiDriver.Find(Of Button)(f, "btnNew").Enabled,
                                                     Sub(f)
                                                         listed.AddRange(CType(f.DataSource, IEnumerable).Cast(Of ReasonCode)().Select(Function(r) r.Code))
                                                         UiDriver.Click(f, "btnNew")
                                                     End Sub) _
                .When(EnterCode("T16NS1")) _
                .Answer("OK", messages) _
                .When(EnterCode("T16NS2")) _
                .When(Of EditableObjectLookupForm)(Sub(f) UiDriver.Click(f, "ButtonCancel"))
            driver.Run(Sub() process.LookupObjects(LookupProcessModes.Editable))
        End Using
        Assert.Contains("T16NS1", listed)
        Assert.DoesNotContain("T16DROP", listed)
        Assert.Equal(StoreDatabase.Text("ReasonCodeMustBeUniqueError"), messages.Single())
        Assert.Equal("Tester016 reason", StoreDatabase.Execute("SELECT [Description] FROM [ReasonCode] WHERE [Code] = 'T16NS2'"))
    End Sub

End Class
