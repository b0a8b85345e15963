' The caller's side of 008 for the tests: a business object, a keyed list, a data layer over
' a table the tests make, and a form bound through BindableFormInternal.
Imports RALVELIX.Data
Imports RALVELIX.Data.Validation

''' <summary>
''' The setters go through SetProperty, which the tests rely on to mark the widget dirty and run the
''' rules for the named property.
''' </summary>
<Serializable()>
Public Class Widget
    Inherits BusinessObjectBase(Of Widget)

    Private m_Id As Integer
    ''' <summary>
    ''' Name starts empty rather than Nothing when the parameterless constructor is used.
    ''' </summary>
    Private m_Name As String = String.Empty
    Private m_Quantity As Integer

    Public Sub New()
    End Sub

    Public Sub New(ByVal name As String, ByVal quantity As Integer)
        m_Name = name
        m_Quantity = quantity
    End Sub

    ''' <summary>
    ''' Friend keeps the id-setting constructor inside this assembly; Map and the tests use it to
    ''' build widgets that already carry an id.
    ''' </summary>
    Friend Sub New(ByVal id As Integer, ByVal name As String, ByVal quantity As Integer)
        Me.New(name, quantity)
        m_Id = id
    End Sub

    Protected Overrides Sub AddBusinessRules()
        ' The property names given to the rules match the ones the setters pass to SetProperty.
        ValidationRules.AddRule(AddressOf CommonRules.StringRequired, "Name")
        ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, New MaxLengthRuleArgs("Name", 10))
        ' MinValue with limit 0 lets 0 pass and breaks on -1, as the rule tests check.
        ValidationRules.AddRule(AddressOf CommonRules.MinValue(Of Integer), New ValueRuleArgs(Of Integer)("Quantity", 0))
    End Sub

    ''' <summary>
    ''' m_Id stays 0 until the id constructor sets it.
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

''' <summary>
''' The first base argument is passed as Nothing, and the threshold is handed through unchanged.
''' </summary>
<Serializable()>
Public Class WidgetsByName
    Inherits KeyedBusinessObjectList(Of WidgetsByName, String, Widget)

    ''' <summary>
    ''' The default threshold is 0; the list tests also pass 5 and then add only one item.
    ''' </summary>
    Public Sub New(Optional ByVal dictionaryCreationThreshold As Integer = 0)
        MyBase.New(Nothing, dictionaryCreationThreshold)
    End Sub

    ''' <summary>
    ''' The Name is the key, so two widgets with the same Name can not be in the list at once.
    ''' </summary>
    Protected Overrides Function GetKeyForItem(ByVal item As Widget) As String
        Return item.Name
    End Function

End Class

''' <summary>
''' The base class runs these SQL strings with @-named parameters and builds widgets from rows
''' through Map.
''' </summary>
Public Class WidgetDataLayer
    Inherits EditableBusinessObjectDataLayerBase(Of Widget)

    Public Const Table As String = "Data008Widget"

    Public Sub New(ByVal connection As IDbConnection)
        MyBase.New(connection, False)
    End Sub

    ''' <summary>
    ''' A new collection is built on each read; the tests index it by property name to build
    ''' filters, and "Id" goes to the constructor.
    ''' </summary>
    Public Overrides ReadOnly Property DataMappings() As DataMappingCollection
        Get
            Dim mappings As New DataMappingCollection("Id")
            mappings.Add("Id", "[Data008Widget].[ID]", FilterType.Id, True)
            mappings.Add("Name", "[Data008Widget].[Name]", FilterType.String)
            mappings.Add("Quantity", "[Data008Widget].[Quantity]", FilterType.Integer)
            Return mappings
        End Get
    End Property

    Protected Overrides ReadOnly Property SelectCommand() As String
        Get
            ' The column names selected here are the ones Map reads by name.
            Return "SELECT [ID], [Name], [Quantity] FROM [Data008Widget]"
        End Get
    End Property

    Protected Overrides ReadOnly Property InsertCommand() As String
        Get
            ' ID is left out so the AUTO_INCREMENT column fills it.
            Return "INSERT INTO [Data008Widget] ([Name], [Quantity]) VALUES (@Name, @Quantity)"
        End Get
    End Property

    Protected Overrides ReadOnly Property UpdatedCommand() As String
        Get
            Return "UPDATE [Data008Widget] SET [Name] = @Name, [Quantity] = @Quantity WHERE [ID] = @ID"
        End Get
    End Property

    Protected Overrides ReadOnly Property DeleteCommand() As String
        Get
            Return "DELETE FROM [Data008Widget] WHERE [ID] = @ID"
        End Get
    End Property

    ''' <summary>
    ''' Rows become widgets through the id constructor, so loaded objects carry their database id.
    ''' </summary>
    Protected Overrides Function Map(ByVal record As IDataRecord) As Widget
        Return New Widget(CInt(record("ID")), CStr(record("Name")), CInt(record("Quantity")))
    End Function

End Class

''' <summary>
''' The widget is bound through Source, a single text box edits Name, and the object handed over on
''' save is kept in Saved for the tests.
''' </summary>
Public Class WidgetForm
    Inherits RALVELIX.Common.Forms.BindableFormInternal

    Public ReadOnly Source As New BindingSource()
    Public ReadOnly NameBox As New TextBox()
    Public Saved As Widget

    Public Sub New(ByVal widget As Widget)
        ' Giving the source the type first lays out the Name property before the text box binds to
        ' it; the widget itself comes in through the base form's DataSource.
        Source.DataSource = GetType(Widget)
        ' OnPropertyChanged writes each Text change to the widget at once, which the form tests
        ' depend on.
        NameBox.DataBindings.Add("Text", Source, "Name", True, DataSourceUpdateMode.OnPropertyChanged)
        Controls.Add(NameBox)
        DataSource = widget
    End Sub

    Protected Overrides ReadOnly Property ParentBindingSource() As BindingSource
        Get
            Return Source
        End Get
    End Property

    Protected Overrides Sub OnSaveBusinessObject(ByVal item As BusinessObjectBase)
        ' The base passes in the object it saves; the form tests expect a copy of the bound widget
        ' here.
        Saved = DirectCast(item, Widget)
    End Sub

    Public Sub Finish(ByVal save As Boolean)
        ' True saves and False cancels, both through the base form's UpdateUIBindings.
        UpdateUIBindings(save)
    End Sub

End Class
