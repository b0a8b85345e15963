' Represents one serial-number record with up to three serial strings and a status, built as a
' child object of its owning item's collection. The protected constructor records the identity
' values and calls MarkAsChild. The second constructor, used by SerialEntryCollection.Add with the
' owner's Id, chains to it, stores the item id and marks the entry new. StatusText turns Status
' into text from the project resources for four known values.
Imports RALVELIX.Data
Imports RALVELIX.Common
Imports System.Security

''' <summary>
''' I am a serial number entry with id {cef5add0-e328-4944-89fe-f37c0d6cf631}
''' </summary>  
''' <UnitTestCoveragePercent>-1</UnitTestCoveragePercent>
''' <EndToEndCoveragePercent>-1</EndToEndCoveragePercent>
''' <remarks>
''' </remarks>
<Serializable()> _
Public Class SerialEntry
  Inherits BusinessObjectBase(Of SerialEntry)

#Region " Constructors "

  ''' <summary>
  ''' Users cannot create instances of a serial entry; these are retrieved through the HQ object model.
  ''' </summary>
  ''' <remarks></remarks>
  Protected Friend Sub New(ByVal hqId As Integer, ByVal id As Integer, ByVal lastUpdated As Date, ByVal storeId As Integer, ByVal transactionEntryId As Integer)
    MyBase.New()
    m_HQID = hqId
    m_ID = id
    m_LastUpdated = lastUpdated
    m_SerialNumber = String.Empty
    m_SerialNumber2 = String.Empty
    m_SerialNumber3 = String.Empty
    m_StoreID = storeId
    m_TransactionEntryID = transactionEntryId
    ' Both constructors pass through here, so every entry, whether loaded or new, is marked as a
    ' child.
    Me.MarkAsChild()
  End Sub

  Protected Friend Sub New(ByVal itemId As Integer, ByVal storeId As Integer)
    ' Nothing becomes 0 for hqId, id and transactionEntryId, and Date's default for lastUpdated.
    ' itemId is not a parameter of the chained constructor, so it is assigned afterwards.
    Me.New(Nothing, Nothing, Nothing, storeId, Nothing)
    m_ItemID = itemId
    Me.MarkNew()
  End Sub

#End Region

#Region " Business Rules "

  Protected Overrides Sub AddBusinessRules()

    ' Each of the three serial fields is capped at 20 characters. None is required here; the
    ' non-empty check on the first one lives in SerialEntryCollection.Add.
    ValidationRules.AddRule(AddressOf Validation.CommonRules.StringMaxLength, New Validation.MaxLengthRuleArgs("SerialNumber1", 20))
    ValidationRules.AddRule(AddressOf Validation.CommonRules.StringMaxLength, New Validation.MaxLengthRuleArgs("SerialNumber2", 20))
    ValidationRules.AddRule(AddressOf Validation.CommonRules.StringMaxLength, New Validation.MaxLengthRuleArgs("SerialNumber3", 20))

  End Sub

#End Region

#Region " Methods "

  Public Overrides Function GetIdValue() As Integer
    Return Me.Id
  End Function

#End Region

#Region " Properties + Methods "

  Private ReadOnly m_HQID As Integer
  Public Overridable ReadOnly Property HqId() As Integer
    Get
      Return m_HQID
    End Get
  End Property

  Private ReadOnly m_ID As Integer
  Public Overridable ReadOnly Property Id() As Integer
    Get
      Return m_ID
    End Get
  End Property

  Private m_ItemID As Integer
  ''' <summary>
  ''' The setter is Friend and writes the field directly, skipping SetProperty, so changing the item
  ''' id does not go through the base class property path.
  ''' </summary>
  Public Property ItemId() As Integer
    Get
      Return m_ItemID
    End Get
    Friend Set(ByVal value As Integer)
      m_ItemID = value
    End Set
  End Property

  Private ReadOnly m_LastUpdated As Date
  Public Overridable ReadOnly Property LastUpdated() As Date
    Get
      Return m_LastUpdated
    End Get
  End Property

  ''' <summary>
  ''' m_SerialNumber backs SerialNumber1, and both the rule key and the SetProperty name use
  ''' SerialNumber1.
  ''' </summary>
  Private m_SerialNumber As String
  Public Property SerialNumber1() As String
    Get
      Return m_SerialNumber
    End Get
    Set(ByVal value As String)
      If (value Is Nothing) Then value = String.Empty
      SetProperty("SerialNumber1", m_SerialNumber, value)
    End Set
  End Property

  Private m_SerialNumber2 As String
  Public Property SerialNumber2() As String
    Get
      Return m_SerialNumber2
    End Get
    Set(ByVal value As String)
      If (value Is Nothing) Then value = String.Empty
      SetProperty("SerialNumber2", m_SerialNumber2, value)
    End Set
  End Property

  Private m_SerialNumber3 As String
  Public Property SerialNumber3() As String
    Get
      Return m_SerialNumber3
    End Get
    Set(ByVal value As String)
      If (value Is Nothing) Then value = String.Empty
      SetProperty("SerialNumber3", m_SerialNumber3, value)
    End Set
  End Property

  Private m_Status As SerialNumberStatus
  Public Property Status() As SerialNumberStatus
    Get
      Return m_Status
    End Get
    Set(ByVal value As SerialNumberStatus)
      SetProperty("Status", m_Status, value)
    End Set
  End Property

  Public ReadOnly Property StatusText() As String
    Get
      ' Each of the four named statuses maps to its own resource string, so the text follows the
      ' resource file rather than the enum names.
      Select Case Me.Status
        Case SerialNumberStatus.Available
          Return My.Resources.SerialEntryAvailableStatusText
        Case SerialNumberStatus.Offline
          Return My.Resources.SerialEntryOfflineStatusText
        Case SerialNumberStatus.Sold
          Return My.Resources.SerialEntrySoldStatusText
        Case SerialNumberStatus.TransferredOut
          Return My.Resources.SerialEntryTransferredStatusText
        Case Else
          ' Any status not handled above is shown as its numeric value through the "d" format; for
          ' example, an underlying value of 5 gives the text 5.
          Return Me.Status.ToString("d")
      End Select
    End Get
  End Property

  Private ReadOnly m_StoreID As Integer
  Public ReadOnly Property StoreId() As Integer
    Get
      Return m_StoreID
    End Get
  End Property

  ''' <summary>
  ''' This field is not ReadOnly and is set through SetProperty, so the link to a transaction entry
  ''' can change after loading. It starts at 0 for new entries.
  ''' </summary>
  Private m_TransactionEntryID As Integer
  Public Property TransactionEntryId() As Integer
    Get
      Return m_TransactionEntryID
    End Get
    Set(ByVal value As Integer)
      SetProperty("TransactionEntryId", m_TransactionEntryID, value)
    End Set
  End Property

#End Region

#Region " Authorization Rules "

#End Region

End Class
