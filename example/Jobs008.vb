Imports RALVELIX.Common
Imports RALVELIX.Common.Forms
Imports RALVELIX.Data
Imports RALVELIX.Data.Validation

Partial Public Class Jobs

    ''' <summary>
    ''' Edits a business object: a cancelled edit is undone, an applied one kept, and broken rules
    ''' make it unsavable until they are mended.
    ''' </summary>
    Public Shared Sub Job_DataBusinessObject()
        ' The constructor sets the fields directly, so the initial values never pass through
        ' SetProperty.
        Dim part As New Part("Bolt", 3)
        part.BeginEdit()
        part.Name = "Nut"
        ' CancelEdit puts Name back to what it was at BeginEdit, so the report shows Bolt, not
        ' Nut.
        part.CancelEdit()
        Dim report As String = "After CancelEdit: " & part.Name & vbCrLf
        part.BeginEdit()
        part.Name = "Washer"
        ' Washer is six characters, within the ten-character limit, and quantity 3 is not below 0,
        ' so no rule is broken.
        part.ApplyEdit()
        report &= "After ApplyEdit: " & part.Name & ", savable " & part.IsSavable & vbCrLf
        ' An empty name breaks StringRequired, and -1 is below the minimum of 0, so at least two
        ' rules are broken.
        part.Name = String.Empty
        part.Quantity = -1
        report &= "Broken rules (savable " & part.IsSavable & "):" & vbCrLf & part.BrokenRulesCollection.ToString()
        Show(report, "Business object")
    End Sub

    ''' <summary>
    ''' A list undoes a child's edit, an add and a remove; a keyed list finds by key.
    ''' </summary>
    Public Shared Sub Job_DataLists()
        Dim list As New BusinessObjectCollection(Of Part)
        list.Add(New Part("Bolt", 3, 1))
        list.Add(New Part("Nut", 5, 2))
        ' BeginEdit on the list opens one edit that covers the child's rename, the add and the
        ' remove below.
        list.BeginEdit()
        list(0).Name = "Screw"
        list.Add(New Part("Washer", 1, 3))
        ' The list is Screw, Nut, Washer at this point, so index 1 removes Nut.
        list.RemoveAt(1)
        Dim report As String = "Edited: " & String.Join(", ", list.Select(Function(item) item.Name)) & ", deleted " & list.DeletedList.Count & vbCrLf
        list.CancelEdit()
        report &= "After CancelEdit: " & String.Join(", ", list.Select(Function(item) item.Name)) & vbCrLf
        Dim byName As New PartsByName()
        For Each item As Part In list
            ' Each item is added as a Clone, keyed by Name as GetKeyForItem returns it, so names
            ' have to be unique.
            byName.Add(item.Name, item.Clone())
        Next
        report &= "Keyed list, Nut: quantity " & byName("Nut").Quantity & vbCrLf
        ' The wrapper presents the Part list as an IList of BusinessObjectBase.
        Dim wrapper As IList(Of BusinessObjectBase) = New ListCastWrapper(Of Part, BusinessObjectBase)(list)
        report &= "Cast wrapper: " & wrapper.Count & " business objects"
        Show(report, "Lists")
    End Sub

    ''' <summary>
    ''' Saves, finds, updates and deletes parts through a data layer on the store database, and
    ''' shows that a failing batch is rolled back.
    ''' </summary>
    Public Shared Sub Job_DataLayer()
        Using connection As IDbConnection = ConnectionManager.PrimaryConnection.CreateDbConnection()
            connection.Open()
            Using command As IDbCommand = connection.CreateCommand()
                ' Dropping first lets every run start with an empty table, so new IDs begin again
                ' from 1.
                command.CommandText = "DROP TABLE IF EXISTS [Data008Part]"
                command.ExecuteNonQuery()
                ' AUTO_INCREMENT is MariaDB's, which the SQL Server stand-in passes on as written.
                command.CommandText = "CREATE TABLE [Data008Part] ([ID] INT NOT NULL AUTO_INCREMENT PRIMARY KEY, [Name] NVARCHAR(30) NOT NULL UNIQUE, [Quantity] INT NOT NULL)"
                command.ExecuteNonQuery()
            End Using
            ' The connection is closed again before the data layer receives it.
            connection.Close()

            Dim layer As New PartDataLayer(connection)
            ' IDs are read from the returned Parts; on the fresh table Bolt and Nut get 1 and 2.
            Dim bolt As Part = layer.SaveBusinessObject(New Part("Bolt", 3))
            Dim nut As Part = layer.SaveBusinessObject(New Part("Nut", 7))
            Dim report As String = "Inserted ids " & bolt.Id & ", " & nut.Id & vbCrLf
            ' Contains 'ol' on the Name mapping matches Bolt but not Nut.
            Dim found = layer.Query(New DataQuery(New DataFilter(layer.DataMappings("Name"), "ol", OperatorType.Contains), 10))
            report &= "Name contains 'ol': " & String.Join(", ", found.Select(Function(item) item.Name)) & vbCrLf
            bolt.Name = "Screw"
            report &= "Updated: " & layer.SaveBusinessObject(bolt).Name & vbCrLf
            ' Delete marks the part, and the following save runs the DELETE by ID.
            nut.Delete()
            layer.SaveBusinessObject(nut)
            Try
                ' Bolt was renamed Screw above, so the second insert repeats a name the UNIQUE
                ' Name column refuses.
                layer.SaveBusinessObject(New Part() {New Part("Washer", 1), New Part("Screw", 2)})
            Catch ex As Exception
                report &= "Batch refused: " & ex.Message & vbCrLf
            End Try
            ' Listing afterwards shows which rows survived the refused batch.
            report &= "Rows now: " & String.Join(", ", layer.ListBusinessObjects().Select(Function(item) item.Id & " " & item.Name))
            Show(report, "Data layer")
        End Using
    End Sub

    ''' <summary>
    ''' Opens a form bound to a part; the label shows the broken rules while typing, OK saves a
    ''' copy and Cancel puts the part back.
    ''' </summary>
    Public Shared Sub Job_DataBindableForm()
        Dim part As New Part("Bolt", 3)
        Using form As New PartForm(part)
            form.ShowDialog()
            ' Saved stays Nothing unless OnSaveBusinessObject ran, which this line reads as a
            ' cancel.
            Show("Part: " & part.Name & If(form.Saved Is Nothing, " (cancelled)", ", saved copy: " & form.Saved.Name), "Bindable form")
        End Using
    End Sub

    Private Shared Sub Show(ByVal report As String, ByVal caption As String)
        Console.WriteLine(report)
        MessageBox.Show(report, caption)
    End Sub

    <Serializable()>
    Private Class Part
        Inherits BusinessObjectBase(Of Part)

        Private m_Id As Integer
        Private m_Name As String
        Private m_Quantity As Integer

        ''' <summary>
        ''' id defaults to 0 for a new part; Map passes the database ID instead.
        ''' </summary>
        Public Sub New(ByVal name As String, ByVal quantity As Integer, Optional ByVal id As Integer = 0)
            m_Name = name
            m_Quantity = quantity
            m_Id = id
        End Sub

        ''' <summary>
        ''' Three rules: Name required, Name at most 10 characters, and Quantity at least 0.
        ''' </summary>
        Protected Overrides Sub AddBusinessRules()
            ValidationRules.AddRule(AddressOf CommonRules.StringRequired, "Name")
            ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, New MaxLengthRuleArgs("Name", 10))
            ValidationRules.AddRule(AddressOf CommonRules.MinValue(Of Integer), New ValueRuleArgs(Of Integer)("Quantity", 0))
        End Sub

        ''' <summary>
        ''' Returns 0 for a part not yet read back from the database.
        ''' </summary>
        Public Overrides Function GetIdValue() As Integer
            Return m_Id
        End Function

        Public ReadOnly Property Id() As Integer
            Get
                Return m_Id
            End Get
        End Property

        Public Property Name() As String
            Get
                Return m_Name
            End Get
            Set(ByVal value As String)
                ' The property name passed to SetProperty matches the names the rules are keyed
                ' on.
                SetProperty("Name", m_Name, value)
            End Set
        End Property

        Public Property Quantity() As Integer
            Get
                Return m_Quantity
            End Get
            Set(ByVal value As Integer)
                SetProperty("Quantity", m_Quantity, value)
            End Set
        End Property
    End Class

    <Serializable()>
    Private Class PartsByName
        Inherits KeyedBusinessObjectList(Of PartsByName, String, Part)

        ''' <summary>
        ''' Items are keyed by their current Name.
        ''' </summary>
        Protected Overrides Function GetKeyForItem(ByVal item As Part) As String
            Return item.Name
        End Function
    End Class

    Private Class PartDataLayer
        Inherits EditableBusinessObjectDataLayerBase(Of Part)

        Public Sub New(ByVal connection As IDbConnection)
            MyBase.New(connection, False)
        End Sub

        Public Overrides ReadOnly Property DataMappings() As DataMappingCollection
            Get
                ' Id is the key mapping; the query in Job_DataLayer finds the Name mapping by the
                ' name given here.
                Dim mappings As New DataMappingCollection("Id")
                mappings.Add("Id", "[Data008Part].[ID]", FilterType.Id, True)
                mappings.Add("Name", "[Data008Part].[Name]", FilterType.String)
                mappings.Add("Quantity", "[Data008Part].[Quantity]", FilterType.Integer)
                Return mappings
            End Get
        End Property

        Protected Overrides ReadOnly Property SelectCommand() As String
            Get
                Return "SELECT [ID], [Name], [Quantity] FROM [Data008Part]"
            End Get
        End Property

        Protected Overrides ReadOnly Property InsertCommand() As String
            Get
                ' ID is left out, so AUTO_INCREMENT assigns it.
                Return "INSERT INTO [Data008Part] ([Name], [Quantity]) VALUES (@Name, @Quantity)"
            End Get
        End Property

        Protected Overrides ReadOnly Property UpdatedCommand() As String
            Get
                Return "UPDATE [Data008Part] SET [Name] = @Name, [Quantity] = @Quantity WHERE [ID] = @ID"
            End Get
        End Property

        Protected Overrides ReadOnly Property DeleteCommand() As String
            Get
                Return "DELETE FROM [Data008Part] WHERE [ID] = @ID"
            End Get
        End Property

        ''' <summary>
        ''' Columns are read by the names in SelectCommand; all are NOT NULL, so CStr and CInt get
        ''' values.
        ''' </summary>
        Protected Overrides Function Map(ByVal record As IDataRecord) As Part
            Return New Part(CStr(record("Name")), CInt(record("Quantity")), CInt(record("ID")))
        End Function
    End Class

    Private Class PartForm
        Inherits BindableFormInternal

        ''' <summary>
        ''' The binding source starts on the Part type so the text boxes can bind before a part is
        ''' assigned.
        ''' </summary>
        Private ReadOnly m_Source As New BindingSource()
        Private ReadOnly m_Rules As New Label With {.Top = 60, .Width = 360, .Height = 60}
        Public Saved As Part

        Public Sub New(ByVal part As Part)
            Text = "Part"
            m_Source.DataSource = GetType(Part)
            Dim nameBox As New TextBox With {.Top = 10, .Width = 200}
            ' OnPropertyChanged pushes each keystroke to the part, firing the PropertyChanged
            ' handler that refreshes the rules label while typing.
            nameBox.DataBindings.Add("Text", m_Source, "Name", True, DataSourceUpdateMode.OnPropertyChanged)
            Dim quantityBox As New TextBox With {.Top = 35, .Width = 200}
            quantityBox.DataBindings.Add("Text", m_Source, "Quantity", True, DataSourceUpdateMode.OnPropertyChanged)
            Dim ok As New Button With {.Text = "OK", .Top = 130}
            Dim cancel As New Button With {.Text = "Cancel", .Top = 130, .Left = 90}
            AddHandler ok.Click, Sub() Finish(True)
            AddHandler cancel.Click, Sub() Finish(False)
            AddHandler part.PropertyChanged, Sub() m_Rules.Text = part.BrokenRulesCollection.ToString()
            Controls.AddRange(New Control() {nameBox, quantityBox, m_Rules, ok, cancel})
            ' The part is assigned last, after all bindings and handlers are in place.
            DataSource = part
        End Sub

        Private Sub Finish(ByVal save As Boolean)
            ' True on OK and False on Cancel is passed on to the base class.
            UpdateUIBindings(save)
            Close()
        End Sub

        Protected Overrides ReadOnly Property ParentBindingSource() As BindingSource
            Get
                Return m_Source
            End Get
        End Property

        ''' <summary>
        ''' Keeps the saved item for the job to read after the dialog closes.
        ''' </summary>
        Protected Overrides Sub OnSaveBusinessObject(ByVal item As BusinessObjectBase)
            Saved = DirectCast(item, Part)
        End Sub
    End Class

End Class
