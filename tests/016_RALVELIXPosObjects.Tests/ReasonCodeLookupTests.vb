Imports RALVELIX.Common
Imports RALVELIX.PosObjects
Imports RALVELIX.PosObjects.Forms
Imports RALVELIX.PosObjects.Processes

Public Class ReasonCodeLookupTests

    ''' <summary>
    ''' Builds a properties-form step that enters the given code with a fixed description and
    ''' presses OK.
    ''' </summary>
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
        ' The prefix match also removes T16NS2 and T16TYPE, which the tests create through the
        ' form.
        StoreDatabase.Execute("DELETE FROM [ReasonCode] WHERE [Code] LIKE 'T16%'")
        StoreDatabase.Execute("INSERT INTO [ReasonCode] ([Code], [Description], [Type]) VALUES ('T16NS1', 'No sale', @p0)", ReasonCodeType.NoSale)
        StoreDatabase.Execute("INSERT INTO [ReasonCode] ([Code], [Description], [Type]) VALUES ('T16DROP', 'Drop', @p0)", ReasonCodeType.Drop)
        Dim listed As New List(Of String)
        Dim messages As New List(Of String)
        Using process As New ReasonCodeLookupProcessController(ConnectionManager.PrimaryConnection)
            ' The styles are set before the lookup starts, so the first listing already holds only
            ' no-sale codes.
            process.ReasonCodeStyles = ReasonCodeStyles.NoSale
            Dim driver As New UiDriver()
            driver.When(Of EditableObjectLookupForm)(Function(f) UiDriver.Find(Of Button)(f, "btnNew").Enabled,
                                                     Sub(f)
                                                         ' The codes are captured before New is clicked, so
                                                         ' they reflect the listing for the chosen style
                                                         ' only.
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
        ' The expected message is looked up by its key, so only the refusal text is accepted.
        Assert.Equal(StoreDatabase.Text("ReasonCodeMustBeUniqueError"), messages.Single())
        Assert.Equal("Tester016 reason", StoreDatabase.Execute("SELECT [Description] FROM [ReasonCode] WHERE [Code] = 'T16NS2'"))
    End Sub

    ''' <summary>
    ''' Every type in the list can be chosen; the chosen one is saved and shown again when the code
    ''' is reopened.
    ''' </summary>
    <Fact>
    Public Sub EveryTypeCanBeChosenSavedAndShownAgain()
        StoreDatabase.Execute("DELETE FROM [ReasonCode] WHERE [Code] = 'T16TYPE'")
        Dim snapped As New List(Of String)
        Dim chosen As New List(Of ReasonCodeType)
        Dim shown As String = Nothing
        Using process As New ReasonCodeLookupProcessController(ConnectionManager.PrimaryConnection)
            ' All styles are listed so that any type chosen in the form can be saved.
            process.ReasonCodeStyles = ReasonCodeStyles.All
            Dim driver As New UiDriver()
            driver.When(Of EditableObjectLookupForm)(Function(f) UiDriver.Find(Of Button)(f, "btnNew").Enabled, Sub(f) UiDriver.Click(f, "btnNew")) _
                .When(Of ReasonCodePropertiesForm)(Sub(f)
                                                      Dim types As ComboBox = UiDriver.Find(Of ComboBox)(f, "cmbType")
                                                      ' From the new code's type (item 2) round to Inventory Manual Adjustment (item 1).
                                                      For index As Integer = 2 To types.Items.Count + 1
                                                          Dim wanted As Integer = index Mod types.Items.Count
                                                          types.SelectedIndex = wanted
                                                          ' If the combo box does not keep the requested
                                                          ' index, the item's text is recorded. The test
                                                          ' expects no such items.
                                                          If types.SelectedIndex <> wanted Then snapped.Add(CStr(types.Items(wanted)))
                                                          ' The order's type is recorded after each choice.
                                                          ' The distinct count below then shows that every
                                                          ' item sets a different type.
                                                          chosen.Add(f.ReasonCode.Type)
                                                      Next
                                                      ' The step is called directly on this form, so the
                                                      ' last choice, item 1, is the type that gets saved.
                                                      EnterCode("T16TYPE")(f)
                                                  End Sub) _
                .When(Of EditableObjectLookupForm)(Sub(f)
                                                       f.SelectSingleObject(CType(f.DataSource, IEnumerable).Cast(Of ReasonCode)().Single(Function(r) r.Code = "T16TYPE"))
                                                       UiDriver.Click(f, "btnProperties")
                                                   End Sub) _
                .When(Of ReasonCodePropertiesForm)(Sub(f)
                                                      ' The type is read back from the combo box text when
                                                      ' the saved code is reopened, and is compared with
                                                      ' the display text for that type.
                                                      shown = UiDriver.Find(Of ComboBox)(f, "cmbType").Text
                                                      UiDriver.Click(f, "btnCancel")
                                                  End Sub) _
                .When(Of EditableObjectLookupForm)(Sub(f) UiDriver.Click(f, "ButtonCancel"))
            driver.Run(Sub() process.LookupObjects(LookupProcessModes.Editable))
        End Using
        Assert.Empty(snapped)
        Assert.Equal(chosen.Count, chosen.Distinct().Count())
        Assert.Equal(ReasonCodeType.InventoryManualAdjustment, CType(StoreDatabase.Execute("SELECT [Type] FROM [ReasonCode] WHERE [Code] = 'T16TYPE'"), ReasonCodeType))
        Assert.Equal(StoreDatabase.Text("ManualAdjustmentReasonCode"), shown)
    End Sub

End Class
