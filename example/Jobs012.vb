Imports RALVELIX.Common
Imports RALVELIX.Pos.Editors
Imports RALVELIX.Pos.Editors.RmsStyle
Imports RALVELIX.Pos.Entities

Partial Public Class Jobs

    ''' <summary>Items listed, searched and sorted; New, Properties, Copy and Delete edit them in ItemPropertiesForm.</summary>
    Public Shared Sub Job_RmsItemEditor()
        ' The Select is deferred, so the lookup codes are enumerated inside RmsShowSelection. That
        ' happens while the editor is still open inside the Using block; moving the call outside
        ' would enumerate after disposal.
        Using editor As New ItemEditor(ConnectionManager.PrimaryConnection)
            RmsShowSelection(editor.LookupEntities(LookupOptions.All).Select(Function(i) i.ItemLookupCode))
        End Using
    End Sub

    ''' <summary>Customers listed and edited in CustomerPropertiesForm, with ship-to addresses and purchase history.</summary>
    Public Shared Sub Job_RmsCustomerEditor()
        Using editor As New CustomerEditor(ConnectionManager.PrimaryConnection)
            ' The same pattern is used for customers: every entity the lookup returns is reduced
            ' to its account number for display.
            RmsShowSelection(editor.LookupEntities(LookupOptions.All).Select(Function(c) c.AccountNumber))
        End Using
    End Sub

    ''' <summary>Reason codes listed and edited in ReasonCodePropertiesForm.</summary>
    Public Shared Sub Job_RmsReasonCodeEditor()
        Using editor As New ReasonCodeEditor(ConnectionManager.PrimaryConnection)
            ' The reason-code lookup takes three extra arguments; ReasonCodeTypes.Any is passed so
            ' that no code type is excluded.
            RmsShowSelection(editor.LookupEntities(LookupOptions.All, Nothing, Nothing, ReasonCodeTypes.Any).Select(Function(r) r.Code))
        End Using
    End Sub

    ''' <summary>Departments picked in ItemGroupLookupForm.</summary>
    Public Shared Sub Job_RmsDepartmentLookup()
        Using editor As New DepartmentEditor(ConnectionManager.PrimaryConnection)
            ' Department and category lookups pass AllowSelection, while the lookups that follow
            ' pass MultiSelect. In each case the message lists whatever LookupEntities returns.
            RmsShowSelection(editor.LookupEntities(LookupOptions.AllowSelection).Select(Function(d) d.Name))
        End Using
    End Sub

    ''' <summary>Categories picked in ItemGroupLookupForm.</summary>
    Public Shared Sub Job_RmsCategoryLookup()
        Using editor As New CategoryEditor(ConnectionManager.PrimaryConnection)
            RmsShowSelection(editor.LookupEntities(LookupOptions.AllowSelection).Select(Function(c) c.Name))
        End Using
    End Sub

    Public Shared Sub Job_RmsSupplierLookup()
        Using editor As New SupplierEditor(ConnectionManager.PrimaryConnection)
            ' Suppliers are shown by SupplierName; the other MultiSelect lookups below project
            ' Name, Description, Code, Title or PONumber, according to the entity.
            RmsShowSelection(editor.LookupEntities(LookupOptions.MultiSelect).Select(Function(s) s.SupplierName))
        End Using
    End Sub

    Public Shared Sub Job_RmsCashierLookup()
        Using editor As New CashierEditor(ConnectionManager.PrimaryConnection)
            RmsShowSelection(editor.LookupEntities(LookupOptions.MultiSelect).Select(Function(c) c.Name))
        End Using
    End Sub

    Public Shared Sub Job_RmsSalesRepLookup()
        Using editor As New SalesRepEditor(ConnectionManager.PrimaryConnection)
            RmsShowSelection(editor.LookupEntities(LookupOptions.MultiSelect).Select(Function(s) s.Name))
        End Using
    End Sub

    Public Shared Sub Job_RmsAccountTypeLookup()
        Using editor As New AccountTypeEditor(ConnectionManager.PrimaryConnection)
            RmsShowSelection(editor.LookupEntities(LookupOptions.MultiSelect).Select(Function(a) a.Description))
        End Using
    End Sub

    Public Shared Sub Job_RmsTaxLookup()
        Using editor As New TaxEditor(ConnectionManager.PrimaryConnection)
            RmsShowSelection(editor.LookupEntities(LookupOptions.MultiSelect).Select(Function(t) t.Description))
        End Using
    End Sub

    Public Shared Sub Job_RmsItemTaxLookup()
        Using editor As New ItemTaxEditor(ConnectionManager.PrimaryConnection)
            RmsShowSelection(editor.LookupEntities(LookupOptions.MultiSelect).Select(Function(t) t.Code))
        End Using
    End Sub

    Public Shared Sub Job_RmsItemMessageLookup()
        Using editor As New ItemMessageEditor(ConnectionManager.PrimaryConnection)
            RmsShowSelection(editor.LookupEntities(LookupOptions.MultiSelect).Select(Function(m) m.Title))
        End Using
    End Sub

    Public Shared Sub Job_RmsQuantityDiscountLookup()
        Using editor As New QuantityDiscountEditor(ConnectionManager.PrimaryConnection)
            RmsShowSelection(editor.LookupEntities(LookupOptions.MultiSelect).Select(Function(q) q.Description))
        End Using
    End Sub

    Public Shared Sub Job_RmsPurchaseOrderLookup()
        Using editor As New PurchaseOrderEditor(ConnectionManager.PrimaryConnection)
            RmsShowSelection(editor.LookupEntities(LookupOptions.MultiSelect).Select(Function(p) p.PONumber))
        End Using
    End Sub

    Public Shared Sub Job_RmsPhysicalInventoryLookup()
        Using editor As New PhysicalInventoryEditor(ConnectionManager.PrimaryConnection)
            RmsShowSelection(editor.LookupEntities(LookupOptions.MultiSelect).Select(Function(p) p.Description))
        End Using
    End Sub

    ''' <summary>A cashier logs on with number and password; the cashier who logged on is shown.</summary>
    Public Shared Sub Job_RmsCashierLogon()
        ' PerformLogon yields Nothing when nobody logs on.
        Dim cashier As ICashier = RmsLogonProcess.PerformLogon("Example")
        ' An empty array is passed in that case, so RmsShowSelection falls back to "(nothing
        ' selected)".
        RmsShowSelection(If(cashier Is Nothing, {}, {cashier.Number & " " & cashier.Name}))
    End Sub

    ''' <summary>A custom POS button row is added, listed and removed again.</summary>
    Public Shared Sub Job_RmsCustomPosButton()
        ' The command gets a time suffix, for example 14:05:09 gives "EXAMPLE140509". Two runs
        ' within the same second would use the same command.
        Dim command As String = "EXAMPLE" & DateTime.Now.ToString("HHmmss")
        CustomPosButtonManager.CreateButton(CustomButtonStyle.InternalCommand, command, "Example")
        ' The count is taken right after creation and again after deletion. For a run whose
        ' command is new, the message normally reads "Created: 1, after delete: 0".
        Dim report As String = "Created: " & RmsCustomButtonCount(command)
        CustomPosButtonManager.DeleteCustomButton(command)
        MessageBox.Show(report & ", after delete: " & RmsCustomButtonCount(command), "Custom POS button")
    End Sub

    ''' <summary>
    ''' Opens its own connection from the primary settings and counts the CustomButtons rows whose
    ''' Command matches. It is independent of whatever CustomPosButtonManager uses internally.
    ''' </summary>
    Private Shared Function RmsCustomButtonCount(ByVal command As String) As Integer
        ' Both resources are in one Using, so the command and then the connection are disposed
        ' even if the query throws.
        Using connection As IDbConnection = ConnectionManager.PrimaryConnection.CreateDbConnection(), query As IDbCommand = connection.CreateCommand()
            connection.Open()
            ' The command text is passed as a parameter rather than concatenated into the SQL.
            query.CommandText = "SELECT COUNT(*) FROM CustomButtons WHERE Command = @command"
            Dim parameter As IDbDataParameter = query.CreateParameter()
            parameter.ParameterName = "@command"
            parameter.Value = command
            query.Parameters.Add(parameter)
            ' COUNT(*) returns a single integer scalar, so CInt only unboxes it.
            Return CInt(query.ExecuteScalar())
        End Using
    End Function

    ''' <summary>
    ''' Any and String.Join each enumerate the sequence. A deferred Select over a lookup is
    ''' therefore run twice, and an empty sequence shows "(nothing selected)".
    ''' </summary>
    Private Shared Sub RmsShowSelection(ByVal selection As IEnumerable(Of String))
        MessageBox.Show(If(selection.Any(), String.Join(Environment.NewLine, selection), "(nothing selected)"), "Selection")
    End Sub

End Class
