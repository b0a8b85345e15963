' Stand-in for the host's business rules (QSRules): the session object that the POS hands to a
' hook's Process(rmsSession), and that QSRules.SessionClass makes for a cashier check. Plain, with
' the members that RALVELIX.RmsInterop calls. Store data (items, customers, sales reps, reason
' codes, tenders) is held in memory and filled by the host; cashiers are checked against the
' Cashier table of the store database the session is connected to.
Imports System.Runtime.InteropServices

Namespace QSRules

  ''' <summary>
  ''' Status categories the host's calls answer with.
  ''' </summary>
  Public Enum StatusCategory
    Success = 0
    NotFound = 200
    Validation = 300
    InvalidOperation = 400
    Warning = 900
  End Enum

  ''' <summary>
  ''' One register session of the POS: the cashier, register, store, configuration, the current
  ''' transaction and the held transactions.
  ''' </summary>
  <ProgId("QSRules.SessionClass")> _
  Public Class SessionClass

    Private ReadOnly _Variables(10) As Object
    Private ReadOnly _Held As New List(Of Transaction)
    Private _NextTransactionNumber As Integer = 1
    Private _OnHoldTransactionCount As Integer

    Public Sub New()
      Me.Database = New Database()
      Me.Register = New Register()
      Me.Store = New Store()
      Me.Configuration = New Configuration()
      Me.ReasonCodes = New ReasonCodes()
      Me.CurrentStatusText = String.Empty
      Me.CurrentDate = Date.Now
      Me.InitializeTransaction()
    End Sub

#Region " Host data "

    Public Property Cashier As Cashier
    Public Property Register As Register
    Public Property Store As Store
    Public Property Configuration As Configuration
    Public Property Database As Database
    Public Property ReasonCodes As ReasonCodes
    Public ReadOnly Property Items As New List(Of Item)
    Public ReadOnly Property Customers As New List(Of Customer)
    Public ReadOnly Property SalesReps As New List(Of SalesRep)
    Public ReadOnly Property TenderDescriptors As New List(Of TenderDescriptor)

    ''' <summary>
    ''' The POS window showing this session, if one is open.
    ''' </summary>
    Public Property Window As Global.StoreOperations.PosWindow

#End Region

    Public Property Transaction As Transaction

    ''' <summary>
    ''' Text describing the status of the last call that failed.
    ''' </summary>
    Public Property CurrentStatusText As String

    Public ReadOnly Property IsPOS As Boolean
      Get
        Return True
      End Get
    End Property

    Public Property CurrentDate As Date

    Public Sub RefreshDateTime()
      Me.CurrentDate = Date.Now
    End Sub

    Public ReadOnly Property OnHoldTransactionCount As Integer
      Get
        Return _OnHoldTransactionCount
      End Get
    End Property

    Public Sub RefreshOnHoldTransactionCount()
      _OnHoldTransactionCount = _Held.Count
    End Sub

    Public Property Variable(ByVal index As Integer) As Object
      Get
        Return _Variables(index)
      End Get
      Set(ByVal value As Object)
        _Variables(index) = value
      End Set
    End Property

    ''' <summary>
    ''' Records a failure: sets the status text and returns the category.
    ''' </summary>
    Friend Function Fail(ByVal status As StatusCategory, ByVal text As String) As StatusCategory
      Me.CurrentStatusText = text
      Return status
    End Function

    ''' <summary>
    ''' Starts a new, empty sale.
    ''' </summary>
    Public Function InitializeTransaction() As StatusCategory
      Me.Transaction = New Transaction(Me, _NextTransactionNumber)
      _NextTransactionNumber += 1
      Me.RefreshScreen()
      Return StatusCategory.Success
    End Function

    ''' <summary>
    ''' Puts the current transaction on hold and starts a new one. An empty transaction can't be
    ''' held.
    ''' </summary>
    Public Function HoldCurrentTransaction(ByVal comment As String) As StatusCategory
      If Me.Transaction.Entries.Count = 0 Then
        Return Fail(StatusCategory.InvalidOperation, "There is nothing to put on hold.")
      End If
      Me.Transaction.HoldComment = comment
      _Held.Add(Me.Transaction)
      Return Me.InitializeTransaction()
    End Function

    ''' <summary>
    ''' Recalls a held transaction by its transaction number. Only held transactions are kept by
    ''' this stand-in; other recall types are not found.
    ''' </summary>
    Public Function RecallTransaction(ByVal recallType As Integer, ByVal referenceId As Integer) As StatusCategory
      Const TransactionOnHold As Integer = 5
      If Me.Transaction.Entries.Count > 0 Then
        Return Fail(StatusCategory.InvalidOperation, "Finish or hold the current transaction before recalling another.")
      End If
      Dim held As Transaction = If(recallType = TransactionOnHold, _Held.Find(Function(t) t.TransactionNumber = referenceId), Nothing)
      If held Is Nothing Then
        Return Fail(StatusCategory.NotFound, "Transaction " & referenceId & " was not found.")
      End If
      _Held.Remove(held)
      held.Recall(recallType, referenceId)
      Me.Transaction = held
      Me.RefreshScreen()
      Return StatusCategory.Success
    End Function

    ''' <summary>
    ''' Logs a cashier on: the number and password must match a row of the Cashier table.
    ''' </summary>
    Public Function LogIn(ByVal cashierNumber As String, ByVal password As String, ByVal punchOut As Boolean) As Boolean
      Dim found As Cashier = Me.Database.FindCashier(cashierNumber, password)
      If found Is Nothing Then
        Fail(StatusCategory.NotFound, "The cashier number or password is not correct.")
        Return False
      End If
      Me.Cashier = found
      Return True
    End Function

    Public Sub LogOut(ByVal punchOut As Boolean)
      Me.Cashier = Nothing
    End Sub

    ''' <summary>
    ''' Redraws the POS window, if one is open.
    ''' </summary>
    Public Sub RefreshScreen()
      If Me.Window IsNot Nothing Then Me.Window.ShowTransaction()
    End Sub

  End Class

End Namespace
