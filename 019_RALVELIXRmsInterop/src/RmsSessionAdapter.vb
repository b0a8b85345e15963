' Wraps a late-bound register session object so callers get typed members, exceptions instead of
' status codes, and adapter objects for its sub-objects. Most operations call one method on
' RawSessionObject, accept Success or Warning, and throw RmsException with CurrentStatusText for
' any other status. Every property read builds a new adapter around the raw sub-object plus the
' session, so two reads never return the same instance. The focus helpers run on background
' threads that activate the POS window by title, retry with one-second pauses, and then send
' keystrokes to it.
Imports System.ComponentModel
Imports System.Threading
Imports System.Windows.Forms

Imports RALVELIX.Common

''' <summary>
''' Helps ease the interop between the RMS Register, RMS Store DML, and Retail Business Objects (See Retail SDK for more info).
''' </summary>
''' <remarks>
''' The Register (a.k.a. POS), Store (a.k.a. Headquarters, or HQ), SDK core business objects, etc. all have different names for
''' things, and are implemented in radically different ways internally.  This interop class helps provide consistency between
''' these different components so that data integrity is not compromised and visibility into the Store/Register data (via
''' the SDK) is ensured and consistent.
''' </remarks>
<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1704:IdentifiersShouldBeSpelledCorrectly", MessageId:="Rms", Justification:="Correct spelling.")> _
Public Class RmsSessionAdapter
  Inherits RmsAdapterBase

#Region " Shared Members "

#Region " Instance Fields "

  ''' <summary>
  ''' Shared by all instances and overwritten by each call to the protected constructor; the
  ''' parameterless constructor reads it, so it gets Nothing if no adapter has been built yet.
  ''' </summary>
  Private Shared _CachedSession As Object

#End Region

  ''' <summary>
  ''' Window titles passed to AppActivate; the V2 title is tried first and this one only when that
  ''' fails.
  ''' </summary>
  Private Const MicrosoftStoreOperationsPosV1 As String = "Store Operations POS"
  Private Const MicrosoftStoreOperationsPosV2 As String = "Microsoft Store Operations POS"

  ''' <summary>
  ''' Held only while the worker thread is created and started, not while it sends keys.
  ''' </summary>
  Private Shared ReadOnly _MoveCursorToBottomSyncObject As New Object()

  ''' <summary>
  ''' Held by each focus worker for its whole activate-and-type sequence, so concurrent focus
  ''' requests send their keys one after another; the recursive retry re-enters it on the same
  ''' thread, which Monitor-based SyncLock allows.
  ''' </summary>
  Private Shared ReadOnly _SetFocusToPosSyncObject As New Object()

#End Region

#Region " Constructors "

  Protected Friend Sub New(ByVal rawSessionObject As Object)
    ' The session doubles as the wrapped raw object, so RawObject and RawSessionObject refer to
    ' the same object here.
    MyBase.New(rawSessionObject, rawSessionObject)

    _CachedSession = rawSessionObject
  End Sub

  <EditorBrowsable(EditorBrowsableState.Never)> _
  <System.Obsolete()> _
  Public Sub New()
    ' Reuses the session from the most recent construction.
    Me.New(_CachedSession)
  End Sub

#End Region

#Region " Methods "

  Public Sub CancelCurrentTransaction()

    ' The type is set before Post so the transaction is committed as aborted.
    Me.Transaction.SetTransactionType(TransactionType.AbortedTransaction)
    Dim status As StatusCategory = RawSessionObject.Transaction.Post()
    Select Case status
      Case StatusCategory.Success, StatusCategory.Warning
        ' After a Success or Warning post, a new transaction is started; InitializeTransaction
        ' throws RmsException itself if that step fails.
        Me.InitializeTransaction()

        Me.InitializeTransaction()

      Case Else
        Throw New RmsException(Me.CurrentStatusText, status)

    End Select
  End Sub

  Public Sub ClearCashierMessages(ByVal priorTo As Date)
    ' Removes cashier messages dated before priorTo.
    Dim status As StatusCategory = RawSessionObject.PurgeMessages(priorTo)
    Select Case status
      Case StatusCategory.Success, StatusCategory.Warning
      Case Else
        Throw New RmsException(Me.CurrentStatusText, status)

    End Select
  End Sub

  <CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1709:IdentifiersShouldBeCasedCorrectly", MessageId:="Db", Justification:="Done to keep naming consistent.")> _
  Public Function CreateDbConnection() As IDbConnection
    Dim rs As Object = Nothing

    Try
      ' The query result is never read; the recordset is opened only to reach its ADO connection
      ' and copy that connection string.
      rs = RawSessionObject.OpenRecordset("SELECT GETDATE()", True)
      If rs Is Nothing Then Return Nothing

      Dim active As Object = rs.ActiveConnection
      If active Is Nothing Then Return Nothing

      ' Returns a new, unopened connection that the caller owns and must dispose.
      Return New OleDb.OleDbConnection(active.ConnectionString)
    Finally
      ' Runs on every exit path, including both early Nothing returns and exceptions.
      If rs IsNot Nothing Then rs.close()
    End Try
  End Function

  <EditorBrowsable(EditorBrowsableState.Never)> _
  <Obsolete("Use CreateDbConnection instead.")> _
  <CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1024:UsePropertiesWhereAppropriate", Justification:="Needed for backwards compatibility.")> _
  Public Function GetConnection() As IDbConnection
    Return Me.CreateDbConnection()
  End Function

  Public Sub InitializeTransaction()
    Dim status As StatusCategory = RawSessionObject.InitializeTransaction
    Select Case status
      Case StatusCategory.Success, StatusCategory.Warning
      Case Else
        Throw New RmsException(Me.CurrentStatusText, status)

    End Select
  End Sub

  Public Sub LogOffCashier()
    Me.LogOffCashier(False)
  End Sub

  Public Sub LogOffCashier(ByVal punchOut As Boolean)
    ' punchOut is forwarded unchanged to the raw session's LogOut.
    RawSessionObject.LogOut(punchOut)
  End Sub

  Public Function LogOnCashier(ByVal cashierNumber As String, ByVal password As String) As Boolean
    Return Me.LogOnCashier(cashierNumber, password, False)
  End Function

  Public Function LogOnCashier(ByVal cashierNumber As String, ByVal password As String, ByVal punchOut As Boolean) As Boolean
    ' Returns the raw session's own success result without checking a status.
    Return RawSessionObject.LogIn(cashierNumber, password, punchOut)
  End Function

  Public Sub MoveCursorToBottomOfTransactionScreen()
    SyncLock _MoveCursorToBottomSyncObject
      ' Runs on a separate thread so the caller is not blocked by retries and SendWait; the
      ' argument 3 is the number of activation attempts.
      Dim bottomThread As New Thread(AddressOf Me.MoveCursorToBottomOfTransactionScreenInternal)
      bottomThread.Start(3)
    End SyncLock
  End Sub

  Private Sub MoveCursorToBottomOfTransactionScreenInternal(ByVal data As Object)

    ' Remaining attempts arrive boxed as Object because the thread uses a parameterized start
    ' delegate.
    Dim tries As Integer = CInt(data)

    ' Gives up silently once attempts reach zero.
    If tries <= 0 Then Return

    Try
      AppActivate(MicrosoftStoreOperationsPosV2)

    Catch ex As ArgumentException
      Try
        AppActivate(MicrosoftStoreOperationsPosV1)

      Catch ex2 As ArgumentException
        ' With 3 attempts: fail, sleep, retry with 2, then 1, then 0, which returns, so about
        ' three seconds pass before giving up. The Return keeps a failed round from sending keys.
        Thread.Sleep(1000)
        MoveCursorToBottomOfTransactionScreenInternal(tries - 1)
        Return

      End Try
    End Try

    ' Tab into the entry list, then one Down per entry; with 5 entries this sends Tab and five
    ' Downs, ending on the last line.
    SendKeys.SendWait("{TAB}")

    For i As Integer = 0 To RawSessionObject.Transaction.Entries.Count - 1
      SendKeys.SendWait("{DOWN}")
    Next

  End Sub

  Public Sub PlaceCurrentTransactionOnHold()
    ' An empty string is passed as the hold comment.
    Me.PlaceCurrentTransactionOnHold(String.Empty)
  End Sub

  Public Sub PlaceCurrentTransactionOnHold(ByVal comment As String)
    Dim status As StatusCategory = RawSessionObject.HoldCurrentTransaction(comment)
    Select Case status
      Case StatusCategory.Success, StatusCategory.Warning
      Case Else
        Throw New RmsException(Me.CurrentStatusText, status)

    End Select
  End Sub

  Public Sub PunchTimeClock(ByVal cashierId As Integer, ByVal punchIn As Boolean)
    Dim status As StatusCategory = RawSessionObject.TimeClockPunch(cashierId, punchIn)
    Select Case status
      Case StatusCategory.Success, StatusCategory.Warning
      Case Else
        Throw New RmsException(Me.CurrentStatusText, status)

    End Select
  End Sub

  Public Sub RecallTransaction(ByVal recallType As RmsRecallType, ByVal referenceId As Integer)
    Dim status As StatusCategory = RawSessionObject.RecallTransaction(recallType, referenceId)
    Select Case status
      Case StatusCategory.Success, StatusCategory.Warning
      Case Else
        Throw New RmsException(Me.CurrentStatusText, status)

    End Select
  End Sub

  Public Sub ReturnFocus()
    ' With no current entry the cursor is moved to the bottom of the list; otherwise focus is only
    ' returned to the POS window.
    If Me.Transaction.CurrentEntry Is Nothing Then
      Me.MoveCursorToBottomOfTransactionScreen()
    Else
      Me.SetFocusToPointOfSale()
    End If
  End Sub


  Public Sub SendCashierMessage(ByVal toCashierId As Integer, ByVal title As String, ByVal text As String)
    Dim status As StatusCategory = RawSessionObject.SendMessage(toCashierId, title, text)
    Select Case status
      Case StatusCategory.Success, StatusCategory.Warning
      Case Else
        Throw New RmsException(Me.CurrentStatusText, status)

    End Select
  End Sub


#Region " Focus Methods "

  Public Sub SetFocusToPointOfSale()
    Dim posThread As New Thread(AddressOf Me.SetFocusToPointOfSaleInternal)
    ' Same three attempts as the cursor helper, but here the lock is taken inside the worker.
    posThread.Start(3)
  End Sub

  Private Sub SetFocusToPointOfSaleInternal(ByVal data As Object)

    SyncLock _SetFocusToPosSyncObject
      Dim tries As Integer = CInt(data)

      If tries <= 0 Then Return

      Try
        AppActivate(MicrosoftStoreOperationsPosV2)

      Catch ex As ArgumentException
        Try
          AppActivate(MicrosoftStoreOperationsPosV1)

        Catch ex2 As ArgumentException
          Thread.Sleep(1000)
          Me.SetFocusToPointOfSaleInternal(tries - 1)
          Return

        End Try
      End Try

      ' Tab then Shift+Tab moves focus away and back, leaving the same control focused in the
      ' activated window.
      SendKeys.SendWait("{TAB}")
      SendKeys.SendWait("+{TAB}")
    End SyncLock
  End Sub

#End Region

#End Region

#Region " Properties "
  Public ReadOnly Property CurrentBatchNumber() As Integer
    Get
      ' Builds a new RegisterAdapter on each read just to get the batch number.
      Return Me.Register.Batch.BatchNumber
    End Get
  End Property

  Public ReadOnly Property Cashier() As CashierAdapter
    Get
      Return New CashierAdapter(Me.RawObject.Cashier, Me.RawSessionObject)
    End Get
  End Property

  Public ReadOnly Property Configuration() As ConfigurationAdapter
    Get
      Return New ConfigurationAdapter(Me.RawObject.Configuration, Me.RawSessionObject)
    End Get
  End Property

  Public ReadOnly Property CurrentDate() As Date
    Get
      ' Refreshes before reading so the returned date is current rather than the session's last
      ' stored value.
      Me.RawSessionObject.RefreshDateTime()
      Return Me.RawSessionObject.CurrentDate
    End Get
  End Property

  Public ReadOnly Property DataAccess() As DataAccessAdapter
    Get
      Return New DataAccessAdapter(Me.RawObject.Database, Me.RawSessionObject)
    End Get
  End Property

  Public ReadOnly Property IsOnline() As Boolean
    Get
      ' True when the session database is on its primary connection.
      Return Me.RawSessionObject.Database.ConnectionIsPrimary
    End Get
  End Property

  Public ReadOnly Property IsPos() As Boolean
    Get
      Return Me.RawSessionObject.IsPOS
    End Get
  End Property

  Public ReadOnly Property OnHoldTransactionCount() As Integer
    Get
      ' Same refresh-then-read order as CurrentDate, so the count reflects holds placed since the
      ' last refresh.
      Me.RawSessionObject.RefreshOnHoldTransactionCount()
      Return Me.RawSessionObject.OnHoldTransactionCount
    End Get
  End Property

  Public ReadOnly Property ReasonCodes() As ReasonCodesAdapter
    Get
      Return New ReasonCodesAdapter(Me.RawObject.ReasonCodes, Me.RawSessionObject)
    End Get
  End Property

  Public ReadOnly Property Register() As RegisterAdapter
    Get
      Return New RegisterAdapter(Me.RawObject.Register, Me.RawSessionObject)
    End Get
  End Property

  Public ReadOnly Property Store() As StoreAdapter
    Get
      ' Unlike the other adapters, this one is built from the session alone.
      Return New StoreAdapter(Me.RawSessionObject)
    End Get
  End Property

  Public ReadOnly Property Transaction() As TransactionAdapter
    Get
      Return New TransactionAdapter(Me.RawObject.Transaction, Me.RawSessionObject)
    End Get
  End Property

  Default Public Property Variable(ByVal index As Integer) As Object
    Get
      ' Only indexes 1 to 10 are accepted; 0 or 11 throws before the raw session is touched. As
      ' the default property, session(3) reads slot 3.
      If index < 1 OrElse index > 10 Then
        ExceptionHelper.ThrowNumericArgumentOutOfRangeException("index", 1, 10)
      End If

      Return Me.RawSessionObject.Variable(index)
    End Get

    Set(ByVal value As Object)
      ' The setter applies the same 1 to 10 range before writing.
      If index < 1 OrElse index > 10 Then
        ExceptionHelper.ThrowNumericArgumentOutOfRangeException("index", 1, 10)
      End If

      Me.RawSessionObject.Variable(index) = value
    End Set
  End Property

#End Region

End Class
