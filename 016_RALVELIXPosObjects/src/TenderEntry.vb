' Declares the fields of a single payment applied to a sale. These cover amounts in local and
' foreign currency, surcharges, card, check and identity details, and links to store, tender,
' batch, drop or payout and transaction. The members shown here do not set any of these fields.
Imports RALVELIX.Common
Imports RALVELIX.Data

<Serializable()> Public Class TenderEntry
  Inherits BusinessObjectBase(Of TenderEntry)

#Region " Member Variables "

  Private m_AccountHolder As String
  Private m_Amount As Decimal
  Private m_AmountForeign As Decimal
  Private m_BankNumber As String
  Private m_BatchNumber As Integer
  Private m_BirthDate As Date
  Private m_CashBackSurcharge As Decimal
  Private m_CreditCardApprovalCode As String
  Private m_CreditCardExpiration As String
  Private m_CreditCardNumber As String
  Private m_DebitSurcharge As Decimal
  Private m_Description As String
  Private m_DropPayoutID As Integer
  Private m_ID As Integer
  Private m_License As String
  Private m_OrderHistoryID As Integer
  Private m_PaymentID As Integer
  Private m_RoundingError As Decimal
  Private m_SerialNumber As String
  Private m_State As String
  Private m_StoreID As Integer
  Private m_TenderID As Integer
  Private m_TransactionNumber As Integer
  Private m_TransitNumber As String
  Private m_VisaNetAuthorizationID As Integer

#End Region

#Region " Constructors "

  Public Sub New()

  End Sub

#End Region

#Region " Business Rules "

  ''' <summary>
  ''' Returns the default Int32 value, so every entry reports 0 as its identity.
  ''' </summary>
  Public Overrides Function GetIdValue() As Int32
    Dim ret As Int32
    Return ret
  End Function

#End Region

#Region " Properties "

#End Region

End Class
