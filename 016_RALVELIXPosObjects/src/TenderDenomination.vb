' Represents one denomination a tender accepts, a description and a decimal value, kept as a child
' object inside a TenderDenominationCollection. The owning tender's id is copied into TenderId by
' SetOwningTender, which the collection calls on every insert or replace.
Imports RALVELIX.Common
Imports RALVELIX.Data

<Serializable()> Public Class TenderDenomination
  Inherits BusinessObjectBase(Of TenderDenomination)

#Region " Member Variables "

  Private m_Description As String
  Private m_ID As Integer
  Private m_TenderID As Integer
  Private m_Value As Decimal

#End Region

#Region " Constructors "

  ''' <summary>
  ''' Marks the object as a child but not as new.
  ''' </summary>
  Protected Friend Sub New(ByVal id As Integer, ByVal tenderId As Integer)
    m_Description = String.Empty
    m_ID = id
    m_TenderID = tenderId

    MarkAsChild()
  End Sub

  ''' <summary>
  ''' Creates an unsaved denomination with Id 0. The tender id passed here is overwritten once the
  ''' item is inserted into a collection.
  ''' </summary>
  Protected Friend Sub New(ByVal tenderId As Integer)
    Me.New(0, tenderId)
    MarkNew()
  End Sub

#End Region

#Region " Validation "

  Protected Overrides Sub AddBusinessRules()
    ' Description is required and at most 50 characters.
    ValidationRules.AddRule(AddressOf Validation.CommonRules.StringRequired, New Validation.RuleArgs("Description"))
    ValidationRules.AddRule(AddressOf Validation.CommonRules.StringMaxLength, New Validation.MaxLengthRuleArgs("Description", 50))
  End Sub

#End Region

#Region " Business Rules "

  Public Overrides Function GetIdValue() As Int32
    Return Id
  End Function

  Protected Friend Sub SetOwningTender(ByVal owner As Tender)
    ' Throws on a Nothing owner. Otherwise it copies the owner's Id at call time; the item keeps
    ' no reference to the tender itself.
    If owner Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("owner", GetType(Tender))
    SetProperty(Of Integer)("TenderId", m_TenderID, owner.Id)
  End Sub

#End Region

#Region " Properties "

  Public Property Description() As String
    Get
      Return m_Description
    End Get
    Set(ByVal value As String)
      If value Is Nothing Then value = String.Empty
      SetProperty(Of String)("Description", m_Description, value)
    End Set
  End Property

  Public ReadOnly Property Id() As Integer
    Get
      Return m_ID
    End Get
  End Property

  Public ReadOnly Property TenderId() As Integer
    Get
      Return m_TenderID
    End Get
  End Property

  Public Property Value() As Decimal
    Get
      Return m_Value
    End Get
    Set(ByVal value As Decimal)
      SetProperty(Of Decimal)("Value", m_Value, value)
    End Set
  End Property

#End Region

End Class
