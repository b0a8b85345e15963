Imports RALVELIX.Common
Imports RALVELIX.Common.Forms
Imports RALVELIX.Data
Imports RALVELIX.Pos
Imports RALVELIX.Pos.Entities

Public Class ReasonCodePropertiesForm

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Call InitializeReasonCodeTypeComboBox()
    End Sub

#Region " Field(s) "

    Private m_OriginalCode As String

#End Region

#Region " Event(s) "

    ''' <summary>
    ''' Raises the <i>ValidatingReasonCode</i> event.
    ''' </summary>
    ''' <param name="e">Event data.</param>
    ''' <remarks>Be sure to call the base class's method so derived classes can hook into this event.</remarks>
    Protected Overridable Sub OnValidatingReasonCode(ByVal e As ValidateEntityEventArgs(Of IReasonCode))
        If e Is Nothing Then
            ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(ValidateEntityEventArgs(Of IReasonCode)))
        End If
        RaiseEvent ValidatingReasonCode(Me, e)
    End Sub

    ''' <summary>
    ''' Raised when validating the <i>ReasonCode</i> object decorated by the form.
    ''' </summary>
    ''' <remarks>Set the <i>Cancel</i> property of the event data to indiciate that
    ''' validation failed and the user should be notified for correction.</remarks>
    Public Event ValidatingReasonCode As EventHandler(Of ValidateEntityEventArgs(Of IReasonCode))

#End Region

#Region " Method(s) "

    ''' <summary>
    ''' Validates the reason code information entered.
    ''' </summary>
    ''' <returns><b>True</b> if the information entered is valid; <b>False</b> otherwise.</returns>
    Protected Overridable Function ValidateReasonCode() As Boolean
        ' Description is checked before code, and whitespace-only text passes.
        If String.IsNullOrEmpty(txtDescription.Text) = True Then 'validate this is not null
            RalvelixMessageBox.Show(My.Resources.DescriptionCannotBeBlank, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ActiveControl = txtDescription
            txtDescription.Focus()
            Return False
        End If

        If String.IsNullOrEmpty(txtCode.Text) = True Then 'validate this is not null
            RalvelixMessageBox.Show(My.Resources.CodeCannotBeBlank, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ActiveControl = txtCode
            txtCode.Focus()
            Return False
        End If

        ' This only applies when both dates are checked, and equal dates pass. Value carries the
        ' time of day even though only the date is shown.
        If dtpStartDate.Checked = True AndAlso _
           dtpEndDate.Checked = True AndAlso _
           dtpStartDate.Value > dtpEndDate.Value Then
            RalvelixMessageBox.Show(My.Resources.InvalidStartDate, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ActiveControl = dtpStartDate
            dtpStartDate.Focus()
            Return False
        End If

        Dim args As New ValidateEntityEventArgs(Of IReasonCode)(ReasonCode)
        OnValidatingReasonCode(args)

        ' Any handler that sets Cancel rejects the entry, and that handler must tell the user.
        If args IsNot Nothing AndAlso args.Cancel Then
            'Something other than this form should display a message to the user and set the focus.
            Return False
        End If

        'The form appears to be valid.  Return True to indicate success.
        Return True
    End Function

    ''' <summary>
    ''' Updates the control to use a friendly(ier) format.
    ''' </summary>
    Private Sub FormatTitle()
        Me.Text = String.Concat(My.Resources.ReasonCodePropertiesTitle, " ", ReasonCode.Description, " - ", ReasonCode.Code)
    End Sub

    ''' <summary>
    ''' Loads supplied reason codes into combo box.
    ''' </summary>
    Private Sub InitializeReasonCodeTypeComboBox()
        'load reason code based on type of operation.
        cmbType.BeginUpdate()
        ' Index 0 is the fallback for unmatched types, so the order of the items matters.
        cmbType.Items.Clear()
        cmbType.Items.Add(My.Resources.ReasonCode_CustomerDiscount)
        cmbType.Items.Add(My.Resources.ReasonCode_ManualAdjustment)
        cmbType.Items.Add(My.Resources.ReasonCode_ReturnToMain)
        cmbType.Items.Add(My.Resources.ReasonCode_ReturnToOffline)
        cmbType.Items.Add(My.Resources.ReasonCode_TransferMainToOffline)
        cmbType.Items.Add(My.Resources.ReasonCode_NoSale)
        cmbType.Items.Add(My.Resources.ReasonCode_TaxChange)
        cmbType.Items.Add(My.Resources.ReasonCode_AccountAdjustment)
        cmbType.Items.Add(My.Resources.ReasonCode_Drop)
        cmbType.Items.Add(My.Resources.ReasonCode_Payout)
        cmbType.EndUpdate()
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        Cursor = Cursors.WaitCursor

        Try
            MyBase.OnLoad(e)

            ' In the designer no ReasonCode is bound, so the loading steps below would fail.
            If DesignMode Then
                Exit Sub
            End If

            Dim ReasonCodeWrapper As IReasonCode = ReasonCode

            Call UpdateReasonCodeTypeComboBox()

            If ReasonCodeWrapper.StartDate.HasValue = True Then
                dtpStartDate.Checked = True
                ' Checked is set before Value so the picker shows the stored date as active.
                dtpStartDate.Value = ReasonCodeWrapper.StartDate.Value
            Else
                dtpStartDate.Checked = False
            End If
            If ReasonCodeWrapper.EndDate.HasValue = True Then
                dtpEndDate.Checked = True
                dtpEndDate.Value = ReasonCodeWrapper.EndDate.Value
            Else
                dtpEndDate.Checked = False
            End If
            ReasonCodeWrapper = Nothing

            ' This runs last so the title shows the loaded entity.
            Call ResetForm()
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Resets the form in preperation for reason code insertion.
    ''' </summary>
    Protected Overridable Sub ResetForm()
        Call FormatTitle()

        'Setup key handles.
        AcceptButton = btnOk
        CancelButton = btnCancel

        'Focus on the first textbox.
        ActiveControl = txtCode
        txtCode.Focus()
    End Sub

    Private Sub UpdateReasonCodeTypeComboBox()
        ' Detached while the index is set in code, so loading or restoring the selection never
        ' writes back to ReasonCode.Type. It also stops the error path in
        ' cmbType_SelectedIndexChanged from re-entering itself.
        RemoveHandler cmbType.SelectedIndexChanged, AddressOf cmbType_SelectedIndexChanged 'prevents reason code type from being clobbered.

        Dim selectedIndex As Integer
        Dim item As String = ReasonCode.TypeString
        ' FindString matches the start of an item's text, ignoring case. An unknown type falls
        ' back to the first entry and leaves the entity's Type unchanged.
        selectedIndex = cmbType.FindString(item)
        If selectedIndex = -1 Then
            selectedIndex = 0
        End If
        cmbType.SelectedIndex = selectedIndex

        AddHandler cmbType.SelectedIndexChanged, AddressOf cmbType_SelectedIndexChanged
    End Sub
#End Region

#Region " Control Events "

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Cursor = Cursors.WaitCursor

        Try

            'setup the end & start dates
            If dtpEndDate.Checked = True Then
                ' Dates are copied before validation so ValidatingReasonCode handlers see them.
                ' The entity keeps these values even if validation fails.
                ReasonCode.EndDate = dtpEndDate.Value
            Else
                ReasonCode.EndDate = Nothing
            End If

            If dtpStartDate.Checked = True Then
                ReasonCode.StartDate = dtpStartDate.Value
            Else
                ReasonCode.StartDate = Nothing
            End If


            'validate form content prior to closing.
            Dim valid As Boolean = ValidateReasonCode()
            ' The dialog stays open so the user can correct the entry.
            If Not valid Then Exit Sub

            'Close the form
            DialogResult = Windows.Forms.DialogResult.OK
            Close()

        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub cmbType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'fix reason code and text

        Dim typeName As String = cmbType.SelectedItem.ToString().Replace(" ", String.Empty)
        Try
            ReasonCode.Type = CType(System.Enum.Parse(GetType(ReasonCodeType), typeName, True), ReasonCodeType)

        Catch ex As ArgumentException
            TraceHelper.LogException(ex, RalvelixLogLevel.Error)
            'reset value back to original.
            Call UpdateReasonCodeTypeComboBox()
        End Try
    End Sub

#End Region

#Region " Non-Browsable Property(ies) "

    Public Property ReasonCode() As IReasonCode
        Get
            ' This is Nothing until ReasonCode is assigned, so it must be set before the form
            ' loads.
            Return TryCast(bsReasonCode.Current, IReasonCode)
        End Get
        Set(ByVal value As IReasonCode)
            If value Is Nothing Then
                ExceptionHelper.ThrowNullObjectArgumentNullException("ReasonCode", GetType(IReasonCode))
            End If

            ' Reassigning the same instance keeps the existing binding and m_OriginalCode.
            If value Is ReasonCode Then Exit Property

            ' An Id of 0 is treated as a new record, with no original code.
            If value.Id = 0 Then
                m_OriginalCode = String.Empty
            Else
                m_OriginalCode = value.Code
            End If

            ' A one-element list makes value the Current item that the text boxes bind to.
            bsReasonCode.DataSource = New IReasonCode() {value}

        End Set
    End Property

#End Region



End Class
