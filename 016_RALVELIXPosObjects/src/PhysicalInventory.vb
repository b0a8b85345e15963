' Holds one physical inventory for a store, with its status, nullable open, refresh and close
' times, and a collection of per-item entries. Only the Protected Friend constructor exists, and
' it does not call MarkNew. Code and Description must be non-empty to pass the rules. Validity and
' the modified flag include the entry collection, as in Order.
Option Strict On
Option Explicit On

Imports RALVELIX.Data
Imports RALVELIX.Data.Validation
Imports RALVELIX.Common

<Serializable()> _
Public Class PhysicalInventory
  Inherits BusinessObjectBase(Of PhysicalInventory)

#Region " Constructors "

#Region " Private "

  ''' <summary>
  ''' The three times are nullable and may arrive as Nothing. They have no setters, so they never
  ''' change after construction.
  ''' </summary>
  Protected Friend Sub New(ByVal closeTime As Date?, ByVal id As Integer, ByVal lastRefresh As Date?, ByVal openTime As Date?, ByVal status As PhysicalInventoryStatus, ByVal storeId As Integer)
    m_CloseTime = closeTime
    m_ID = id
    m_LastRefresh = lastRefresh
    m_OpenTime = openTime
    m_Status = status
    m_StoreID = storeId
  End Sub

#End Region '  Private 

#End Region '  Constructors 

#Region " Business Rules "

  Protected Overrides Sub AddBusinessRules()
    ' Code is required and at most 17 characters, and Description is required and at most 100.
    ' Both fields start as String.Empty, so they fail StringRequired until text is set.
    ValidationRules.AddRule(AddressOf CommonRules.StringRequired, New RuleArgs("Code"))
    ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, New MaxLengthRuleArgs("Code", 17))

    ValidationRules.AddRule(AddressOf CommonRules.StringRequired, New RuleArgs("Description"))
    ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, New MaxLengthRuleArgs("Description", 100))
  End Sub

#End Region 'Business Rules 

#Region " Methods "

  Public Overrides Function GetIdValue() As Integer
    Return Id
  End Function

  Public Overrides Function ToString() As String
    Return Code
  End Function

#End Region '  Methods 

#Region " Properties "

  Private ReadOnly m_CloseTime As Date?
  Public Overridable ReadOnly Property CloseTime() As Date?
    Get
      Return m_CloseTime
    End Get
  End Property

  Private m_Code As String = String.Empty
  Public Overridable Property Code() As String
    Get
      Return m_Code
    End Get
    Set(ByVal value As String)
      ' Nothing is rejected with an exception instead of being turned into String.Empty as the
      ' other classes do. An empty string still passes this check and is left to the
      ' StringRequired rule.
      If value Is Nothing Then
        ExceptionHelper.ThrowCannotBeNullOrEmptyStringArgumentException("value")
      End If

      SetProperty(Of String)("Code", m_Code, value)
    End Set
  End Property

  Private m_Description As String = String.Empty
  Public Overridable Property Description() As String
    Get
      Return m_Description
    End Get
    Set(ByVal value As String)
      If value Is Nothing Then
        ExceptionHelper.ThrowCannotBeNullOrEmptyStringArgumentException("value")
      End If

      SetProperty(Of String)("Description", m_Description, value)
    End Set
  End Property

  ''' <summary>
  ''' Created by the field initializer, which runs during construction before the constructor body,
  ''' with Me as the owner.
  ''' </summary>
  Private ReadOnly m_Entries As PhysicalInventoryEntryCollection = New PhysicalInventoryEntryCollection(Me)
  Public Overridable ReadOnly Property Entries() As PhysicalInventoryEntryCollection
    Get
      Return m_Entries
    End Get
  End Property

  Private ReadOnly m_ID As Integer
  Public Overridable ReadOnly Property Id() As Integer
    Get
      Return m_ID
    End Get
  End Property

  ''' <summary>
  ''' Returns False if either this object's rules or the entry collection fail.
  ''' </summary>
  Public Overrides ReadOnly Property IsValid() As Boolean
    Get
      If Not MyBase.IsValid Then
        Return False
      End If

      If Not Entries.IsValid Then
        Return False
      End If

      Return True
    End Get
  End Property

  Private ReadOnly m_LastRefresh As Date?
  Public Overridable ReadOnly Property LastRefresh() As Date?
    Get
      Return m_LastRefresh
    End Get
  End Property

  Public Overrides ReadOnly Property Modified() As Boolean
    Get
      If Not MyBase.Modified AndAlso Not Entries.IsDirty Then
        Return False
      End If

      Return True
    End Get
  End Property

  Private ReadOnly m_OpenTime As Date?
  Public Overridable ReadOnly Property OpenTime() As Date?
    Get
      Return m_OpenTime
    End Get
  End Property

  Private m_Status As PhysicalInventoryStatus
  Public Overridable Property Status() As PhysicalInventoryStatus
    Get
      Return m_Status
    End Get
    Set(ByVal value As PhysicalInventoryStatus)
      SetProperty(Of PhysicalInventoryStatus)("Status", m_Status, value)
    End Set
  End Property

  Private ReadOnly m_StoreID As Integer
  Public Overridable ReadOnly Property StoreId() As Integer
    Get
      Return m_StoreID
    End Get
  End Property

#End Region '  Properties 

End Class
