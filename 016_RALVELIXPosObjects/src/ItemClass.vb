' Describes an item class: its type, a dimension count of 1 to 3, a lookup code, a description,
' three titles and a list of components. Each component points at an item by ID and carries a
' quantity, a price and three detail strings. ItemClass creates its own
' ItemClassComponentCollection in its constructor and passes itself as owner. The collection's Add
' overloads all chain down to one overload, which builds an ItemClassComponent from Owner.ID and
' the item ID and appends it. Each class registers validation rules by property name, and those
' names must match the names that the setters pass to SetProperty.
Imports RALVELIX.Data
Imports RALVELIX.Data.Validation
Imports RALVELIX.Common

''' <summary>
''' Represents a class identifier.
''' </summary>
<Serializable()> _
Public Class ItemClass
    Inherits BusinessObjectBase(Of ItemClass)
    Implements IItemBase

#Region " Private Fields "
    ''' <summary>
    ''' Backs ItemType; it is set only in the constructor and has no setter.
    ''' </summary>
    Private m_ClassType As itemType
    ''' <summary>
    ''' Created once in the constructor and never replaced, so Components always returns the same
    ''' list.
    ''' </summary>
    Private m_Components As ItemClassComponentCollection
    Private m_Description As String
    ''' <summary>
    ''' Valid range 1 to 3 under the rules in AddBusinessRules; the public constructor starts it at
    ''' 1.
    ''' </summary>
    Private m_Dimensions As Integer
    Private m_HQID As Integer
    Private m_ID As Integer
    Private m_ItemLookupCode As String
    Private m_Title1 As String
    Private m_Title2 As String
    Private m_Title3 As String
    ''' <summary>
    ''' Left at the Boolean default False by both constructors.
    ''' </summary>
    Private m_UseComponentPrice As Boolean
#End Region

#Region " Constructors "
    ''' <summary>
    ''' Initializes an ItemClass object.
    ''' </summary>
    Protected Friend Sub New(ByVal classType As itemType, ByVal dimensions As Integer, _
                             ByVal hqId As Integer, ByVal id As Integer)
        m_ClassType = classType
        ' Passing Me lets the collection read Owner.ID when it builds each component; for a class
        ' made by the public constructor that ID is 0.
        m_Components = New ItemClassComponentCollection(Me)
        m_Description = String.Empty
        m_Dimensions = dimensions
        m_HQID = hqId
        m_ID = id
        ' Strings start empty so getters never return Nothing, which matches the null-to-empty
        ' handling in the setters.
        m_ItemLookupCode = String.Empty
        m_Title1 = String.Empty
        m_Title2 = String.Empty
        m_Title3 = String.Empty
    End Sub

    ''' <summary>
    ''' Initializes a new ItemClass that is marked as new.
    ''' </summary>
    Public Sub New(ByVal type As itemType)
        ' Chains with dimensions 1, hqId 0 and id 0, so a fresh class already passes the
        ' Dimensions range rules.
        MyClass.New(type, 1, 0, 0)
        MarkNew()
    End Sub
#End Region

#Region " Base Method Overrides "
    Protected Overrides Sub AddBusinessRules()
        ValidationRules.AddRule(AddressOf CommonRules.StringRequired, New RuleArgs("Description"))
        ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, New MaxLengthRuleArgs("Description", 30))
        ' Together these two rules admit only 1, 2 or 3; for example 0 fails MinValue and 4 fails
        ' MaxValue.
        ValidationRules.AddRule(AddressOf CommonRules.MinValue(Of Integer), New ValueRuleArgs(Of Integer)("Dimensions", 1))
        ValidationRules.AddRule(AddressOf CommonRules.MaxValue(Of Integer), New ValueRuleArgs(Of Integer)("Dimensions", 3))

        ValidationRules.AddRule(AddressOf CommonRules.StringRequired, New RuleArgs("ItemLookupCode"))
        ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, New MaxLengthRuleArgs("ItemLookupCode", 25))

        ' The titles have no StringRequired rule, so they may stay empty, but each is capped at 20
        ' characters.
        ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, New MaxLengthRuleArgs("Title1", 20))
        ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, New MaxLengthRuleArgs("Title2", 20))
        ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, New MaxLengthRuleArgs("Title3", 20))
    End Sub

    Public Overrides Function GetIdValue() As Integer
        Return ID
    End Function
#End Region

    Public Overrides Function ToString() As String
        ' Adds nothing to the base result; Description and ItemLookupCode are not included.
        Return MyBase.ToString
    End Function

#Region " Public Properties "
    Public ReadOnly Property ItemType() As ItemType Implements IItemBase.ItemType
        Get
            Return m_ClassType
        End Get
    End Property

    Public ReadOnly Property Components() As ItemClassComponentCollection
        Get
            Return m_Components
        End Get
    End Property

    Public Property Description() As String Implements IItemBase.Description
        Get
            Return m_Description
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then value = String.Empty
            SetProperty(Of String)("Description", m_Description, value)
        End Set
    End Property

    Public Property Dimensions() As Integer
        Get
            Return m_Dimensions
        End Get
        Set(ByVal value As Integer)
            ' Any integer is accepted here; out-of-range values show up as broken rules, not as
            ' exceptions.
            SetProperty(Of Integer)("Dimensions", m_Dimensions, value)
        End Set
    End Property

    Public ReadOnly Property HQID() As Integer
        Get
            Return m_HQID
        End Get
    End Property

    Public ReadOnly Property ID() As Integer
        Get
            Return m_ID
        End Get
    End Property

    Public Property ItemLookupCode() As String Implements IItemBase.ItemLookupCode
        Get
            Return m_ItemLookupCode
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then value = String.Empty
            ' Empty is stored for Nothing, so the StringRequired rule on ItemLookupCode flags it.
            SetProperty(Of String)("ItemLookupCode", m_ItemLookupCode, value)
        End Set
    End Property

    Public Overridable ReadOnly Property ItemTypeText() As String Implements IItemBase.ItemTypeText
        Get
            ' Maps the type to a short display code of one to three characters.
            Select Case ItemType
                Case itemType.Assembly : Return "A"
                Case itemType.Gasoline : Return "G"
                Case itemType.Kit : Return "K"
                Case itemType.LotMatrix : Return "LM"
                Case itemType.Matrix : Return "M"
                Case itemType.NonInventory : Return "NI"
                ' "S/N" is the longest code; LotMatrix and NonInventory use two letters.
                Case itemType.Serialized : Return "S/N"
                Case itemType.Voucher : Return "V"
                Case itemType.Weighed : Return "W"
                ' Any type value not listed above yields an empty string.
                Case Else
                    Return String.Empty
            End Select
        End Get
    End Property

    Public Property Title1() As String
        Get
            Return m_Title1
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then value = String.Empty
            SetProperty(Of String)("Title1", m_Title1, value)
        End Set
    End Property

    Public Property Title2() As String
        Get
            Return m_Title2
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then value = String.Empty
            SetProperty(Of String)("Title2", m_Title2, value)
        End Set
    End Property

    Public Property Title3() As String
        Get
            Return m_Title3
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then value = String.Empty
            SetProperty(Of String)("Title3", m_Title3, value)
        End Set
    End Property

    Public Property UseComponentPrice() As Boolean
        Get
            Return m_UseComponentPrice
        End Get
        Set(ByVal value As Boolean)
            ' No rule constrains this flag.
            SetProperty(Of Boolean)("UseComponentPrice", m_UseComponentPrice, value)
        End Set
    End Property
#End Region
End Class

''' <summary>
''' Represents a a component of an Item.
''' </summary>
<Serializable()> _
Public Class ItemClassComponent
    Inherits BusinessObjectBase(Of ItemClassComponent)

#Region " Private Fields "
    ''' <summary>
    ''' Each detail string is optional and capped at 30 characters by the rules.
    ''' </summary>
    Private m_Detail1 As String
    Private m_Detail2 As String
    Private m_Detail3 As String
    ''' <summary>
    ''' ID, ItemClassID, ItemID and LastUpdated have no setters and are fixed by the constructor.
    ''' </summary>
    Private m_ID As Integer
    Private m_ItemClassID As Integer
    Private m_ItemID As Integer
    Private m_LastUpdated As Date
    ''' <summary>
    ''' Price and Quantity have no validation rules, so zero or negative values are accepted.
    ''' </summary>
    Private m_Price As Decimal
    Private m_Quantity As Double
#End Region

#Region " Constructors "
    ''' <summary>
    ''' Initializes an ItemClassComponent object.
    ''' </summary>
    Protected Friend Sub New(ByVal id As Integer, ByVal itemClassId As Integer, _
                             ByVal itemId As Integer, ByVal lastUpdated As Date)
        m_Detail1 = String.Empty
        m_Detail2 = String.Empty
        m_Detail3 = String.Empty
        m_ID = id
        m_ItemClassID = itemClassId
        m_ItemID = itemId
        m_LastUpdated = lastUpdated
    End Sub

    ''' <summary>
    ''' Initializes a new ItemClassComponent object.
    ''' </summary>
    Protected Friend Sub New(ByVal itemClassId As Integer, ByVal itemId As Integer)
        ' Passing Nothing for a Date gives the default Date value, so a new component's
        ' LastUpdated is DateTime.MinValue.
        Me.New(0, itemClassId, itemId, Nothing)

        MarkNew()
    End Sub
#End Region

#Region " Base Method Overrides "
    Protected Overrides Sub AddBusinessRules()
        ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, New MaxLengthRuleArgs("Detail1", 30))
        ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, New MaxLengthRuleArgs("Detail2", 30))
        ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, New MaxLengthRuleArgs("Detail3", 30))
    End Sub

    Public Overrides Function GetIdValue() As Integer
        Return ID
    End Function
#End Region

#Region " Public Properties "
    Public Property Detail1() As String
        Get
            Return m_Detail1
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then value = String.Empty
            SetProperty(Of String)("Detail1", m_Detail1, value)
        End Set
    End Property

    Public Property Detail2() As String
        Get
            Return m_Detail2
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then value = String.Empty
            SetProperty(Of String)("Detail2", m_Detail2, value)
        End Set
    End Property

    Public Property Detail3() As String
        Get
            Return m_Detail3
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then value = String.Empty
            SetProperty(Of String)("Detail3", m_Detail3, value)
        End Set
    End Property

    Public ReadOnly Property Id() As Integer
        Get
            Return m_ID
        End Get
    End Property

    Public ReadOnly Property ItemClassId() As Integer
        Get
            Return m_ItemClassID
        End Get
    End Property

    Public ReadOnly Property ItemId() As Integer
        Get
            Return m_ItemID
        End Get
    End Property

    Public ReadOnly Property LastUpdated() As Date
        Get
            Return m_LastUpdated
        End Get
    End Property

    Public Property Price() As Decimal
        Get
            Return m_Price
        End Get
        Set(ByVal value As Decimal)
            SetProperty(Of Decimal)("Price", m_Price, value)
        End Set
    End Property

    Public Property Quantity() As Double
        Get
            Return m_Quantity
        End Get
        Set(ByVal value As Double)
            SetProperty(Of Double)("Quantity", m_Quantity, value)
        End Set
    End Property
#End Region
End Class

''' <summary>
''' Represents a collection of ItemClassComponent objects.
''' </summary>
<Serializable()> _
Public Class ItemClassComponentCollection
    Inherits BusinessObjectChildListBase(Of ItemClassComponentCollection, ItemClass, ItemClassComponent)

#Region " Constructors "
    ''' <summary>
    ''' Initializes an ItemClassComponentCollection object.
    ''' </summary>
    ''' <param name="owner">The ItemClass that owns this collection.</param>
    Protected Friend Sub New(ByVal owner As ItemClass)
        MyBase.New(owner)
    End Sub
#End Region

#Region " Public Methods "
    ''' <summary>
    ''' The overloads chain: an Item with quantity 1, then the item's current Price, then its ID,
    ''' then three empty details, and finally the overload that builds the component.
    ''' </summary>
    Public Overloads Function Add(ByVal item As Item) As ItemClassComponent
        Return Add(item, 1)
    End Function

    Public Overloads Function Add(ByVal item As Item, ByVal quantity As Double) As ItemClassComponent
        ' Checked before item.Price is read, so a Nothing item raises an ArgumentNullException,
        ' not a NullReferenceException.
        If item Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("item", GetType(Item))

        ' Price is copied when the component is added; a later change to item.Price does not
        ' change this component.
        Return Add(item, quantity, item.Price)
    End Function

    Public Overloads Function Add(ByVal item As Item, ByVal quantity As Double, ByVal price As Decimal) As ItemClassComponent
        ' Checked again because this overload is public and can be called directly.
        If item Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("item", GetType(Item))

        Return Add(item.ID, quantity, price)
    End Function

    Public Overloads Function Add(ByVal itemID As Integer, ByVal quantity As Double, ByVal price As Decimal) As ItemClassComponent
        Return Add(itemID, quantity, price, String.Empty, String.Empty, String.Empty)
    End Function

    Public Overloads Function Add(ByVal itemID As Integer, ByVal quantity As Double, ByVal price As Decimal, _
                                  ByVal detail1 As String, ByVal detail2 As String, ByVal detail3 As String) As ItemClassComponent
        ' Only negative IDs are rejected; an itemID of 0 passes.
        If itemID < 0 Then ExceptionHelper.ThrowCannotBeNegativeArgumentOutOfRangeException("itemID")
        ' In Visual Basic, comparing a string to Nothing with = is also true for an empty string,
        ' so both cases end up as String.Empty.
        If detail1 = Nothing Then detail1 = String.Empty
        If detail2 = Nothing Then detail2 = String.Empty
        If detail3 = Nothing Then detail3 = String.Empty

        ' Owner.ID is read now, so the component keeps the class ID that exists at the moment of
        ' the call.
        Dim component As New ItemClassComponent(Owner.ID, itemID)
        ' The values are assigned through the public setters, not the fields, so they go through
        ' SetProperty.
        component.Detail1 = detail1
        component.Detail2 = detail2
        component.Detail3 = detail3
        component.Price = price
        component.Quantity = quantity

        ' This list performs no duplicate check, so the same item ID can be added more than once.
        MyBase.Add(component)
        Return component
    End Function
#End Region

#Region " Base Method Overrides "
    ''' <summary>
    ''' Throwing here blocks the binding list's add-new path, so components can be added only
    ''' through the Add overloads.
    ''' </summary>
    Protected Overrides Function AddNewCore() As Object
        Throw New NotSupportedException()
    End Function
#End Region
End Class
