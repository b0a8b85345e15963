' Drives a lookup of reason codes. Every reason code is loaded on a background thread and filtered
' by the ReasonCodeStyles flags. One shared properties form is used to edit, copy and create
' reason codes. The form raises ValidatingReasonCode and SavingReasonCode, which this controller
' handles to refuse duplicate codes and to write the saved object back into the lookup's
' DataSource. The data layer and the form are created on first use and share the controller's
' connection. Both are registered with AddDisposableItem, so the controller disposes of them.
Imports System.ComponentModel
Imports RALVELIX.Common

Namespace Processes
    Public Class ReasonCodeLookupProcessController
        Inherits LookupProcessControllerBase(Of ReasonCode)
#Region " Constructors "
        ''' <summary>
        ''' Passes True for disposeOfConnection, so by default the controller owns the connection it
        ''' builds.
        ''' </summary>
        Public Sub New( _
            ByVal connection As RALVELIX.Common.DatabaseConnection)
            Me.New(connection, True)
        End Sub
        ''' <summary>
        ''' Turns the DatabaseConnection into an IDbConnection with CreateDbConnection and passes
        ''' the disposal choice on. Every overload ends in the IDbConnection constructor below,
        ''' which is the only one that installs the filter.
        ''' </summary>
        Public Sub New( _
            ByVal connection As RALVELIX.Common.DatabaseConnection, _
            ByVal disposeOfConnection As Boolean)
            Me.New(connection.CreateDbConnection(), disposeOfConnection)
        End Sub
        Public Sub New( _
            ByVal connection As System.Data.IDbConnection)
            Me.New(connection, True)
        End Sub
        Public Sub New( _
            ByVal connection As System.Data.IDbConnection, _
            ByVal disposeOfConnection As Boolean)
            MyBase.New(connection, disposeOfConnection)

            ' Hooks FilterReasonCodes into the DataSource. Which codes show depends on
            ' ReasonCodeStyles at the time the predicate runs.
            Me.DataSource.FilterPredicate = AddressOf FilterReasonCodes

        End Sub
#End Region  ' Constructors 
#Region " Methods "
#Region " Wired forms event handling "
        ''' <summary>
        ''' Forwards the form's save event to the overridable OnSavingReasonCode, so a subclass can
        ''' change saving without rewiring the form.
        ''' </summary>
        Private Sub ReasonCodePropertiesForm_SavingReasonCode( _
            ByVal sender As Object, _
            ByVal e As RALVELIX.Data.SavingEventArgs(Of ReasonCode))

            Me.OnSavingReasonCode(e)

        End Sub
        ''' <summary>
        ''' Forwards the form's validation event to the overridable OnValidatingReasonCode, which
        ''' decides whether to cancel.
        ''' </summary>
        Private Sub ReasonCodePropertiesForm_ValidatingReasonCode( _
            ByVal sender As Object, _
            ByVal e As RALVELIX.PosObjects.Forms.ReasonCodeValidationEventArgs)
            Me.OnValidatingReasonCode(e)
        End Sub
#End Region  ' Wired form event handling 
        ''' <summary>
        ''' The copy and edit paths use this as a blank fallback when the selection holds no
        ''' ReasonCode.
        ''' </summary>
        Protected Overrides Function CreateNewObject() As Object
            Return New RALVELIX.PosObjects.ReasonCode()
        End Function
        ''' <summary>
        ''' Returns True when the item's Type has its matching flag set in ReasonCodeStyles. For
        ''' example, with styles NoSale Or Payout, a Payout code passes and a Drop code does not. A
        ''' styles value holding every bit of All lets every item through before its type is looked
        ''' at, even if extra bits are also set.
        ''' </summary>
        Protected Overridable Function FilterReasonCodes( _
            ByVal item As ReasonCode) _
        As Boolean
            If (Me.ReasonCodeStyles And _
                RALVELIX.PosObjects.Processes.ReasonCodeStyles.All) = _
                RALVELIX.PosObjects.Processes.ReasonCodeStyles.All Then
                Return True
            End If

            If Me.ReasonCodeStyles = ReasonCodeStyles.None Then
                ' Blocks all reason codes
                Return False
            End If
            Select Case item.Type

                Case ReasonCodeType.AccountAdjustment
                    Return (Me.ReasonCodeStyles And ReasonCodeStyles.AccountAdjustment) = _
                        ReasonCodeStyles.AccountAdjustment
                Case ReasonCodeType.CustomerDiscount
                    Return (Me.ReasonCodeStyles And ReasonCodeStyles.CustomerDiscount) = _
                        ReasonCodeStyles.CustomerDiscount
                Case ReasonCodeType.Drop
                    Return (Me.ReasonCodeStyles And ReasonCodeStyles.Drop) = _
                        ReasonCodeStyles.Drop

                Case ReasonCodeType.InventoryManualAdjustment
                    Return (Me.ReasonCodeStyles And ReasonCodeStyles.InventoryManualAdjustment) = _
                        ReasonCodeStyles.InventoryManualAdjustment
                Case ReasonCodeType.InventoryTransferFromMainToOffline
                    Return (Me.ReasonCodeStyles And ReasonCodeStyles.InventoryTransferFromMainToOffline) = _
                        ReasonCodeStyles.InventoryTransferFromMainToOffline
                Case ReasonCodeType.NoSale
                    Return (Me.ReasonCodeStyles And ReasonCodeStyles.NoSale) = _
                        ReasonCodeStyles.NoSale
                Case ReasonCodeType.Payout
                    Return (Me.ReasonCodeStyles And ReasonCodeStyles.Payout) = _
                        ReasonCodeStyles.Payout
                Case ReasonCodeType.ReturnToMainInventory
                    Return (Me.ReasonCodeStyles And ReasonCodeStyles.ReturnToMainInventory) = _
                        ReasonCodeStyles.ReturnToMainInventory
                Case ReasonCodeType.ReturnToOfflineInventory
                    Return (Me.ReasonCodeStyles And ReasonCodeStyles.ReturnToOfflineInventory) = _
                        ReasonCodeStyles.ReturnToOfflineInventory
                Case ReasonCodeType.TaxChange
                    Return (Me.ReasonCodeStyles And ReasonCodeStyles.TaxChange) = _
                        ReasonCodeStyles.TaxChange
                ' A type with no case here returns Nothing, which converts to False as a Boolean,
                ' so that code is filtered out.
                Case Else
                    Return Nothing
            End Select
        End Function

        ''' <summary>
        ''' Opens the properties form on a Copy of the first selected reason code; other selections
        ''' are ignored. With no selection nothing happens. A first selection that isn't a
        ''' ReasonCode is replaced by a blank object before copying.
        ''' </summary>
        Protected Overrides Sub OnCopyingObject(ByVal e As RALVELIX.Data.SelectionMadeEventArgs)
            If e.Selections.Count = 0 Then
                Return
            End If
            Dim reasonCode As ReasonCode
            reasonCode = TryCast(e.Selections(0), ReasonCode)
            If reasonCode Is Nothing Then
                reasonCode = DirectCast(Me.CreateNewObject(), ReasonCode)
            End If

            ' Copy the reason code
            Dim newObject As ReasonCode
            newObject = DirectCast(reasonCode.Copy(), ReasonCode)

            Me.ShowReasonCodePropertiesForm(newObject, Me.ActiveLookupForm)

        End Sub
        ''' <summary>
        ''' Runs on the background worker thread and returns the complete, unfiltered list through
        ''' e.Result. Narrowing by style is left to the DataSource predicate.
        ''' </summary>
        Protected Overrides Sub OnDataThreadDoWork(ByVal e As System.ComponentModel.DoWorkEventArgs)
            e.Result = Me.ReasonCodeDataLayer.ListBusinessObjects()
        End Sub
        ''' <summary>
        ''' Each selected reason code is removed from DataSource, marked with Delete and then saved
        ''' in that state. The loop stops at the first selection that isn't a ReasonCode: earlier
        ''' ones are already processed and later ones are left untouched.
        ''' </summary>
        Protected Overrides Sub OnDeletingObject(ByVal e As RALVELIX.Data.SelectionMadeEventArgs)
            Dim reasonCode As ReasonCode
            For Each selection As Object In e.Selections
                reasonCode = TryCast(selection, ReasonCode)
                If reasonCode Is Nothing Then
                    Return
                End If

                ' Only items present in DataSource are removed; the Delete and save below run
                ' either way.
                If Me.DataSource.Contains(reasonCode) Then
                    Me.DataSource.Remove(reasonCode)
                End If
                reasonCode.Delete()
                Me.ReasonCodeDataLayer.SaveBusinessObject(reasonCode)
            Next
        End Sub
        ''' <summary>
        ''' Edits the first selected reason code in the shared properties form. With no selection,
        ''' or one that isn't a ReasonCode, a blank object is opened instead, so edit doubles as
        ''' create.
        ''' </summary>
        Protected Overrides Sub OnEditingObject(ByVal e As RALVELIX.Data.SelectionMadeEventArgs)
            Dim reasonCode As ReasonCode = Nothing
            If e.Selections.Count > 0 Then
                reasonCode = TryCast(e.Selections(0), ReasonCode)
            End If
            If reasonCode Is Nothing Then
                reasonCode = DirectCast(Me.CreateNewObject, ReasonCode)
            End If

            Me.ShowReasonCodePropertiesForm(reasonCode, Me.ActiveLookupForm)
        End Sub
        ''' <summary>
        ''' Saves the item the form hands over and mirrors the result in DataSource. A new item, or
        ''' one not found in the list, is appended. An existing one is replaced in place by the
        ''' object SaveBusinessObject returns. The saved object is then selected in the active
        ''' lookup form.
        ''' </summary>
        Protected Overridable Sub OnSavingReasonCode( _
            ByVal e As RALVELIX.Data.SavingEventArgs(Of RALVELIX.PosObjects.ReasonCode))
            If e Is Nothing Then
                RALVELIX.Common.ExceptionHelper.ThrowNullObjectArgumentNullException( _
                    "e", _
                    GetType(RALVELIX.Data.SavingEventArgs(Of RALVELIX.PosObjects.ReasonCode)))
            End If

            ' Both values are read before the save, so the add-or-replace choice reflects the item
            ' as the form supplied it.
            Dim isNew As Boolean = e.Item.IsNew
            Dim index As Integer = Me.DataSource.IndexOf(e.Item)
            Dim reasonCode As ReasonCode = Me.ReasonCodeDataLayer.SaveBusinessObject(e.Item)
            If isNew OrElse index = -1 Then
                Me.DataSource.Add(reasonCode)
            Else
                ' Replacing at the same index keeps the row's position: an item found at index 3
                ' is overwritten at index 3 rather than appended.
                Me.DataSource(index) = reasonCode
            End If

            Me.ActiveLookupForm.SelectSingleObject(reasonCode)
        End Sub
        ''' <summary>
        ''' Cancels validation when the entered code already belongs to a stored reason code. An
        ''' unchanged code skips the database lookup. The comparison ignores case in the current
        ''' culture, so changing "ab" to "AB" is accepted without a query.
        ''' </summary>
        Protected Overridable Sub OnValidatingReasonCode( _
            ByVal e As RALVELIX.PosObjects.Forms.ReasonCodeValidationEventArgs)
            If e Is Nothing Then
                RALVELIX.Common.ExceptionHelper.ThrowNullObjectArgumentNullException( _
                    "e", _
                    GetType(RALVELIX.PosObjects.Forms.ReasonCodeValidationEventArgs))
            End If
            If String.Equals( _
                e.ReasonCode.Code, _
                e.OriginalCode, _
                System.StringComparison.CurrentCultureIgnoreCase) _
            Then
                Return
            End If
            Dim existingReasonCode As ReasonCode
            ' GetSingle returning Nothing means no stored reason code has this code, so validation
            ' passes.
            existingReasonCode = Me.ReasonCodeDataLayer.GetSingle(e.ReasonCode.Code)
            If existingReasonCode Is Nothing Then
                Return
            End If
            RALVELIX.Common.RalvelixMessageBox.Show( _
                Me.ReasonCodePropertiesForm, _
                My.Resources.ReasonCodeMustBeUniqueError, _
                Me.ReasonCodePropertiesForm.Text, _
                MessageBoxButtons.OK, _
                MessageBoxIcon.Exclamation)
            ' Cancel is reported back through the event arguments to the form that raised the
            ' event, after the message box has told the user why.
            e.Cancel = True
        End Sub
        ''' <summary>
        ''' Puts reasonCode into the single cached properties form and shows it modally over parent.
        ''' The call returns only when the dialog closes, yielding its DialogResult. Saving and
        ''' validation reach this controller through the form's events while the dialog is open.
        ''' </summary>
        Protected Overridable Function ShowReasonCodePropertiesForm( _
            ByVal reasonCode As ReasonCode, _
            ByVal parent As System.Windows.Forms.IWin32Window) As System.Windows.Forms.DialogResult
            If reasonCode Is Nothing Then
                ExceptionHelper.ThrowNullObjectArgumentNullException( _
                    "reasonCode", _
                    GetType(RALVELIX.PosObjects.ReasonCode))
            End If
            Me.ReasonCodePropertiesForm.ReasonCode = reasonCode
            Return Me.ReasonCodePropertiesForm.ShowDialog(parent)
        End Function
        ''' <summary>
        ''' Called only from the ReasonCodePropertiesForm getter, when the cached form is first
        ''' built, so each handler is attached once. An override should still call this base method;
        ''' otherwise saving and duplicate checks no longer reach the controller.
        ''' </summary>
        Protected Overridable Sub WireReasonCodePropertiesFormEventHandlers( _
            ByVal form As RALVELIX.PosObjects.Forms.ReasonCodePropertiesForm)
            If form Is Nothing Then
                ExceptionHelper.ThrowNullObjectArgumentNullException( _
                    "form", _
                    GetType(RALVELIX.PosObjects.Forms.ReasonCodePropertiesForm))
            End If
            AddHandler form.SavingReasonCode, AddressOf ReasonCodePropertiesForm_SavingReasonCode
            AddHandler form.ValidatingReasonCode, AddressOf ReasonCodePropertiesForm_ValidatingReasonCode

        End Sub
#End Region  ' Methods 
#Region " Properties "
        Protected Overrides ReadOnly Property FindGridName() As String
            Get
                Return "RALVELIX_ReasonCodeFindGrid"
            End Get
        End Property
        Protected Overrides ReadOnly Property LookupColumns() As System.Windows.Forms.DataGridViewColumn()
            Get
                Return RALVELIX.PosObjects.Forms.StandardColumnArrangments.ReasonCodeListColumns
            End Get
        End Property
        Protected Overrides ReadOnly Property LookupGridName() As String
            Get
                Return "RALVELIX_ReasonCodeLookupGrid"
            End Get
        End Property
        Protected Overrides ReadOnly Property LookupTitle() As String
            Get
                Return My.Resources.ReasonCodes
            End Get
        End Property
        ''' <summary>
        ''' Created on first use over the controller's own Connection, passing False so the data
        ''' layer does not dispose of that connection. AddDisposableItem makes the controller
        ''' dispose of the data layer itself.
        ''' </summary>
        Protected Overridable ReadOnly Property ReasonCodeDataLayer() As RALVELIX.PosObjects.DataAccess.ReasonCodeDataLayer
            Get
                If m_ReasonCodeDataLayer Is Nothing Then
                    m_ReasonCodeDataLayer = New DataAccess.ReasonCodeDataLayer( _
                        Me.Connection, False)
                    Me.AddDisposableItem(m_ReasonCodeDataLayer)
                End If
                Return m_ReasonCodeDataLayer
            End Get
        End Property
        Private m_ReasonCodeDataLayer As RALVELIX.PosObjects.DataAccess.ReasonCodeDataLayer

        ''' <summary>
        ''' Built once and reused for every copy, edit and create. Events are wired here, before the
        ''' form is returned, so no caller can show it unwired.
        ''' </summary>
        Protected Overridable ReadOnly Property ReasonCodePropertiesForm() As RALVELIX.PosObjects.Forms.ReasonCodePropertiesForm
            Get
                If m_ReasonCodePropertiesForm Is Nothing Then
                    m_ReasonCodePropertiesForm = New RALVELIX.PosObjects.Forms.ReasonCodePropertiesForm()
                    Me.WireReasonCodePropertiesFormEventHandlers(m_ReasonCodePropertiesForm)
                    Me.AddDisposableItem(m_ReasonCodePropertiesForm)
                End If
                Return m_ReasonCodePropertiesForm
            End Get
        End Property
        Private m_ReasonCodePropertiesForm As RALVELIX.PosObjects.Forms.ReasonCodePropertiesForm

#Region " ReasonCodeStyles "
        ''' <summary>
        ''' Flags that FilterReasonCodes reads each time it runs. Assigning the value the property
        ''' already holds returns without changing anything.
        ''' </summary>
        Public Property ReasonCodeStyles() As RALVELIX.PosObjects.Processes.ReasonCodeStyles
            Get
                Return Me.m_ReasonCodeStyles
            End Get
            Set(ByVal value As RALVELIX.PosObjects.Processes.ReasonCodeStyles)
                If value = Me.ReasonCodeStyles Then
                    Return
                End If

                Me.m_ReasonCodeStyles = value

            End Set
        End Property
        Private m_ReasonCodeStyles As ReasonCodeStyles
#End Region  ' ReasonCodeStyles 
#End Region  ' Properties 

    End Class

End Namespace
