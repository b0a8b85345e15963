' A dialog for editing a ReasonCode bound through bsReasonCode. On load it copies the object's
' type and optional start and end dates into the combo box and date pickers. On OK it writes the
' dates back and checks required fields and date order. It then raises ValidatingReasonCode, where
' a handler may cancel, and only then commits the bindings and closes with OK. Saves requested by
' the base form are passed on through SavingReasonCode. ReasonCode must be assigned before the
' form loads, because OnLoad reads it without a null check.
Imports System.Windows.Forms
Imports RALVELIX.Common
Imports RALVELIX.Common.Forms
Imports RALVELIX.Data

Namespace Forms
    Public Class ReasonCodePropertiesForm
        Inherits BindableFormInternal

#Region " Fields "

        ''' <summary>
        ''' Empty for a new object, otherwise the Code the object had when assigned, so a validation
        ''' handler can compare it with the edited code.
        ''' </summary>
        Private m_OriginalCode As String

#End Region

#Region " Events "

        Public Event SavingReasonCode As EventHandler(Of SavingEventArgs(Of ReasonCode))
        ''' <summary>
        ''' A handler sets Cancel on the args to keep the dialog open.
        ''' </summary>
        Public Event ValidatingReasonCode As EventHandler(Of ReasonCodeValidationEventArgs)

#End Region

#Region " Constructors "

        Public Sub New()

            MyBase.New()

            ' This call is required by the Windows Form Designer.
            InitializeComponent()

            InitializeReasonCodeTypeComboBox()

        End Sub

#End Region

#Region " Private Methods "

        Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click

            'Discard changes and Update UI
            UpdateUIBindings(False, False)

            ' Set before Close so the caller of ShowDialog receives Cancel.
            Me.DialogResult = Windows.Forms.DialogResult.Cancel

            Me.Close()

        End Sub

        ''' <summary>
        ''' The dates are copied onto the object before validation, so validation handlers see them;
        ''' if validation fails they remain on the object and the dialog stays open.
        ''' </summary>
        Private Sub btnOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOk.Click

            Me.Cursor = Cursors.WaitCursor

            Try

                'Set the dates on the reason code
                If dtpEndDate.Checked Then
                    Me.ReasonCode.EndDate = dtpEndDate.Value
                Else
                    ' An unchecked picker means no date, so the nullable property is cleared.
                    Me.ReasonCode.EndDate = Nothing
                End If

                If dtpStartDate.Checked Then
                    Me.ReasonCode.StartDate = dtpStartDate.Value
                Else
                    Me.ReasonCode.StartDate = Nothing
                End If

                'Validate the Reason Code.
                If ValidateReasonCode() Then

                    'Commit the UI changes to the object first.
                    UpdateUIBindings(True, False)

                    Me.DialogResult = Windows.Forms.DialogResult.OK

                    'This will end the modal dialog session.
                    Me.Close()

                End If

            Finally

                ' Runs even if a validation or save handler throws, so the wait cursor never
                ' sticks.
                Me.Cursor = Cursors.Default

            End Try

        End Sub

        ''' <summary>
        ''' Not wired with Handles; UpdateReasonCodeTypeComboBox attaches it. The display text has
        ''' its spaces removed and is parsed case-insensitively, so an item shown as "No Sale" would
        ''' be parsed as "NoSale".
        ''' </summary>
        Private Sub cmbType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)

            Dim selectedType As String = cmbType.SelectedItem.ToString.Replace(" ", String.Empty)

            Try

                Me.ReasonCode.Type = CType([Enum].Parse(GetType(ReasonCodeType), selectedType, True), ReasonCodeType)

            Catch ex As ArgumentException

                TraceHelper.LogException(ex, RalvelixLogLevel.Error)

                ' Reselects the item that matches the object's current type, reverting the user's
                ' choice.
                UpdateReasonCodeTypeComboBox()

            End Try

        End Sub

        Private Sub FormatTitle()

            ' Title is the resource prefix, then the description, a dash, and the code.
            Me.Text = My.Resources.ReasonCodePropertiesTitle & " " & _
                                Me.ReasonCode.Description & " - " & _
                                Me.ReasonCode.Code


        End Sub

        ''' <summary>
        ''' The order of these ten items sets the index that FindString returns in
        ''' UpdateReasonCodeTypeComboBox.
        ''' </summary>
        Private Sub InitializeReasonCodeTypeComboBox()

            cmbType.BeginUpdate()
            cmbType.Items.Clear()

            cmbType.Items.Add(My.Resources.CustomerDiscountReasonCode)
            cmbType.Items.Add(My.Resources.ManualAdjustmentReasonCode)
            cmbType.Items.Add(My.Resources.ReturnToMainReasonCode)
            cmbType.Items.Add(My.Resources.ReturnToOfflineReasonCode)
            cmbType.Items.Add(My.Resources.TransferMainToOfflineReasonCode)
            cmbType.Items.Add(My.Resources.NoSaleReasonCode)
            cmbType.Items.Add(My.Resources.TaxChangeReasonCode)
            cmbType.Items.Add(My.Resources.AccountAdjustmentReasonCode)
            cmbType.Items.Add(My.Resources.DropReasonCode)
            cmbType.Items.Add(My.Resources.PayoutReasonCode)

            cmbType.EndUpdate()

        End Sub

        Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)

            Me.Cursor = Cursors.WaitCursor

            Try

                MyBase.OnLoad(e)

                'If we're in the IDE, don't bother continuing on....
                If Me.DesignMode Then Return

                'Grab a reference to the ReasonCode from the DataSource
                Dim reasonCode As ReasonCode = Me.ReasonCode


                'Update the ReasonCodeTypeComboBox
                UpdateReasonCodeTypeComboBox()

                'Set our DateTimePickers
                If reasonCode.StartDate.HasValue Then
                    ' A checked picker shows the stored date; an unchecked one leaves its default
                    ' value, which the OK handler then ignores.
                    dtpStartDate.Checked = True
                    dtpStartDate.Value = reasonCode.StartDate.Value
                Else
                    dtpStartDate.Checked = False
                End If

                If reasonCode.EndDate.HasValue Then
                    dtpEndDate.Checked = True
                    dtpEndDate.Value = reasonCode.EndDate.Value
                Else
                    dtpEndDate.Checked = False
                End If

                'Release our reference to the ReasonCode.
                reasonCode = Nothing

                ' Runs after the controls are filled, so the title and focus reflect the loaded
                ' object.
                ResetForm()

            Finally

                Me.Cursor = Cursors.Default 'restore the cursor

            End Try

        End Sub

#End Region

#Region " Protected Methods "

        ''' <summary>
        ''' Items that are not a ReasonCode are ignored; otherwise the save is handed to
        ''' SavingReasonCode subscribers.
        ''' </summary>
        Protected Overrides Sub OnSaveBusinessObject(ByVal item As RALVELIX.Data.BusinessObjectBase)

            Dim reasonCode As ReasonCode = TryCast(item, ReasonCode)

            If reasonCode Is Nothing Then Return

            Dim args As SavingEventArgs(Of ReasonCode) = New SavingEventArgs(Of ReasonCode)(reasonCode)

            OnSavingReasonCode(args)

        End Sub

        Protected Overridable Sub OnSavingReasonCode(ByVal e As SavingEventArgs(Of ReasonCode))
            ' A null argument is rejected before raising, so handlers never receive Nothing.
            If e Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(SavingEventArgs(Of ReasonCode)))

            RaiseEvent SavingReasonCode(Me, e)
        End Sub

        Protected Overridable Sub OnValidatingReasonCode(ByVal e As ReasonCodeValidationEventArgs)

            If e Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(ReasonCodeValidationEventArgs))

            RaiseEvent ValidatingReasonCode(Me, e)

        End Sub

        ''' <summary>
        ''' Enter triggers OK and Esc triggers Cancel; focus starts on the code box.
        ''' </summary>
        Protected Overridable Sub ResetForm()

            FormatTitle()

            Me.AcceptButton = btnOk
            Me.CancelButton = btnCancel
            Me.ActiveControl = txtCode

            txtCode.Focus()

        End Sub

        ''' <summary>
        ''' The handler is detached while SelectedIndex is set in code, so that change is not parsed
        ''' back into ReasonCode.Type. This is also the only place it is attached, so it is first
        ''' attached during OnLoad. Removing before adding keeps at most one subscription.
        ''' </summary>
        Private Sub UpdateReasonCodeTypeComboBox()

            'Remove the SelectedIndexChanged here....
            RemoveHandler cmbType.SelectedIndexChanged, AddressOf cmbType_SelectedIndexChanged

            Dim type As String = Me.ReasonCode.TypeString
            Dim idx As Integer = cmbType.FindString(type)

            ' If no item starts with TypeString, the first item is shown, but the object's Type
            ' stays unchanged because the handler is detached.
            If idx = -1 Then idx = 0 'default to zero
            cmbType.SelectedIndex = idx

            'Add the SelectedIndexChanged back in...
            AddHandler cmbType.SelectedIndexChanged, AddressOf cmbType_SelectedIndexChanged

        End Sub

        ''' <summary>
        ''' The checks run in order: description, code, then date order. The first failure shows a
        ''' warning, focuses the offending control and returns False, so external validation runs
        ''' only after all local checks pass.
        ''' </summary>
        Protected Overridable Function ValidateReasonCode() As Boolean

            If String.IsNullOrEmpty(txtDescription.Text) Then
                RalvelixMessageBox.Show(My.Resources.DescriptionCannotBeBlank, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.ActiveControl = txtDescription
                txtDescription.Focus()
                Return False
            End If

            If String.IsNullOrEmpty(txtCode.Text) Then
                RalvelixMessageBox.Show(My.Resources.CodeCannotBeBlank, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.ActiveControl = txtCode
                txtCode.Focus()
                Return False
            End If

            ' Applies only when both dates are set; equal dates pass, and a start one day after
            ' the end fails.
            If dtpStartDate.Checked AndAlso _
                    dtpEndDate.Checked AndAlso dtpStartDate.Value > dtpEndDate.Value Then
                RalvelixMessageBox.Show(My.Resources.InvalidStartdate, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.ActiveControl = dtpStartDate
                dtpStartDate.Focus()
                Return False
            End If

            Dim args As New ReasonCodeValidationEventArgs(Me.ReasonCode, m_OriginalCode)

            OnValidatingReasonCode(args)

            ' True unless a handler set Cancel.
            Return Not (args IsNot Nothing AndAlso args.Cancel)

        End Function

#End Region

#Region " Protected Properties "

        ''' <summary>
        ''' Gives the base form the binding source that UpdateUIBindings commits or discards.
        ''' </summary>
        Protected Overrides ReadOnly Property ParentBindingSource() As System.Windows.Forms.BindingSource
            Get
                Return bsReasonCode
            End Get
        End Property

#End Region

#Region " Public Properties "

        Public Property ReasonCode() As ReasonCode
            Get
                ' Returns Nothing when the DataSource is not a ReasonCode.
                Return TryCast(Me.DataSource, ReasonCode)
            End Get
            Set(ByVal value As ReasonCode)

                If value Is Nothing Then
                    ExceptionHelper.ThrowNullObjectArgumentNullException("ReasonCode", GetType(ReasonCode))
                End If

                ' Assigning the same instance again keeps the recorded original code.
                If value Is Me.ReasonCode Then Return 'nothing to do....

                'Retain this ref. for server-side validation
                If value.IsNew Then
                    m_OriginalCode = String.Empty
                Else
                    m_OriginalCode = value.Code
                End If

                MyBase.DataSource = value

            End Set
        End Property

#End Region

    End Class
End Namespace
