Imports RALVELIX.Data

Namespace DataAccess
  ''' <summary>
  ''' Represents a customer account receivables history.
  ''' </summary>
    <Serializable()> Public Class CustomerAccountHistory
        Inherits BusinessObjectBase(Of CustomerAccountHistory)

        ''' <summary>
        ''' All values are fixed here and none of the properties has a setter, so a history entry
        ''' cannot change after creation. The amount's sign is stored as given, without validation.
        ''' </summary>
        Protected Friend Sub New(ByVal amount As Decimal, ByVal [date] As DateTime, ByVal id As Integer, ByVal referenceNumber As Integer, ByVal type As AccountReceivableHistoryType)
            m_Amount = amount
            m_Date = [date]
            m_ID = id
            m_ReferenceNumber = referenceNumber
            m_TransactionType = type
        End Sub

#Region " Base Override Methods "

        ''' <summary>
        ''' Gets the ID of the class instance.
        ''' </summary>
        ''' <returns>The ID of the class instance.</returns>
        Public Overloads Overrides Function GetIdValue() As Integer
            ' The identity is the transaction ID passed to the constructor.
            Return ID
        End Function

#End Region

#Region " Properties "

        ''' <summary>
        ''' Gets the dollar amount of the transaction.
        ''' </summary>
        Public ReadOnly Property Amount() As Decimal
            Get
                Return m_Amount
            End Get
        End Property
        ''' <summary>
        ''' The fields are excluded from undo. They are set once in the constructor and never
        ''' change.
        ''' </summary>
        <NotUndoable()> Private m_Amount As Decimal

        ''' <summary>
        ''' Gets the date of the transaction.
        ''' </summary>
        Public ReadOnly Property [Date]() As DateTime
            Get
                Return m_Date
            End Get
        End Property
        <NotUndoable()> Private m_Date As DateTime

        ''' <summary>
        ''' Gets the ID of the transaction.
        ''' </summary>
        Public ReadOnly Property ID() As Integer
            Get
                Return m_ID
            End Get
        End Property
        <NotUndoable()> Private m_ID As Integer

        ''' <summary>
        ''' Gets the number of the transaction.
        ''' </summary>
        Public ReadOnly Property ReferenceNumber() As Integer
            Get
                Return m_ReferenceNumber
            End Get
        End Property
        <NotUndoable()> Private m_ReferenceNumber As Integer

        ''' <summary>
        ''' Gets the type of the transaction.
        ''' </summary>
        Public ReadOnly Property Type() As AccountReceivableHistoryType
            Get
                Return m_TransactionType
            End Get
        End Property
        <NotUndoable()> Private m_TransactionType As AccountReceivableHistoryType

#End Region

    End Class
End Namespace
