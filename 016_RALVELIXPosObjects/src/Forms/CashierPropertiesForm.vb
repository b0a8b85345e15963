' Edits one Cashier through the bsCashier binding source, and the Cashier setter hands that object
' to the base class as its DataSource. The constructor fills the drawer and security-level combo
' boxes with fixed entries. OnLoad then selects entries and radio buttons to match the cashier,
' and their change handlers write each pick straight back to the cashier object. OK runs
' validation and then UpdateUIBindings(True, False) before closing. Cancel passes False as the
' first argument instead.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports RALVELIX.Common
Namespace Forms
''' <summary>
''' A form used for displaying and editing cashier objects.
''' </summary>
Public Class CashierPropertiesForm
    Inherits RALVELIX.Common.Forms.BindableFormInternal
#Region "- Constructors -"


    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' These items must exist before OnLoad sets SelectedIndex from the cashier, or that
        ' assignment would fall outside the list.
        InitializeCashDrawerComboBox()
        InitializeSecurityLevelComboBox()
    End Sub
#End Region

#Region "- Event Handlers -"
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.UpdateUIBindings(False, False)
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Me.Cursor = Cursors.WaitCursor
        Try
            ' Validating the child controls first lets a value still being typed reach its binding
            ' before the bindings are updated.
            Me.ValidateChildren()
            Me.UpdateUIBindings(True, False)
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Finally
            ' Runs in Finally so the cursor is reset even when updating the bindings throws.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub Cashier_PropertyChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs)

    End Sub

    Private Sub CashierPropertiesForm_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        Me.Cursor = Cursors.WaitCursor
        Try
            ' Cancelling stops the default help-button behaviour, so ShowHelp runs straight away.
            e.Cancel = True
            ShowHelp()
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub CashierPropertiesForm_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        Me.Cursor = Cursors.WaitCursor
        Try
            ShowHelp()
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub CashierPropertiesForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Cursor = Cursors.WaitCursor
        Try
            If Me.DesignMode Then Return

        Finally
            Me.Cursor = Cursors.Default
        End Try


    End Sub

    Private Sub cmbCashDrawer_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbCashDrawer.SelectedIndexChanged
        Dim cmbSender As ComboBox = DirectCast(sender, ComboBox)
        ' The list position is cast to the enum: index 0 is the bracketed "none" entry, 1 is One
        ' and 2 is Two. An index of -1 means nothing is selected and is skipped.
        If cmbSender.SelectedIndex >= 0 Then Me.Cashier.CashDrawerNumber = CType(cmbSender.SelectedIndex, CashierDrawerNumber)
    End Sub

    Private Sub cmbSecuirtyLevel_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbSecuirtyLevel.SelectedIndexChanged
        Dim cmbSender As ComboBox = DirectCast(sender, ComboBox)
        ' The items run from 0 to 30 in order, so the position equals the level. For example,
        ' index 7 stores level 7.
        If cmbSender.SelectedIndex >= 0 Then Me.Cashier.SecurityLevel = cmbSender.SelectedIndex
    End Sub

    Private Sub rdoLimitAmount_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rdoLimitAmount.CheckedChanged
        Dim rdoSender As RadioButton = DirectCast(sender, RadioButton)

        ' CheckedChanged fires both for the button that becomes checked and for the one that loses
        ' its check. Only the checked one sets the limit type, and the amount box is editable only
        ' while this button is checked.
        If rdoSender.Checked Then
            Me.Cashier.OverShortLimitType = OverShortLimitType.LimitAmount
            rtxtLimitAmount.ReadOnly = False

        Else
            rtxtLimitAmount.ReadOnly = True
        End If

    End Sub

    Private Sub rdoLimitPercent_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rdoLimitPercent.CheckedChanged
        Dim rdoSender As RadioButton = DirectCast(sender, RadioButton)

        ' Follows the same pattern as the amount button, but for the percent text box.
        If rdoSender.Checked Then
            Me.Cashier.OverShortLimitType = OverShortLimitType.LimitPercent
            rtxtLimitPercent.ReadOnly = False

        Else
            rtxtLimitPercent.ReadOnly = True
        End If
    End Sub

    Private Sub rdoNoLimit_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rdoNoLimit.CheckedChanged
        Dim rdoSender As RadioButton = DirectCast(sender, RadioButton)

        ' No limit has no value to enter, so there is no text box to toggle.
        If rdoSender.Checked Then
            Me.Cashier.OverShortLimitType = OverShortLimitType.NoLimit
        End If
    End Sub


#End Region

#Region "Combo Box Initialization"
    Private Sub InitializeCashDrawerComboBox()
        cmbCashDrawer.BeginUpdate()

        cmbCashDrawer.Items.Add(My.Resources.BracketedNone)
        cmbCashDrawer.Items.Add(My.Resources.One)
        cmbCashDrawer.Items.Add(My.Resources.Two)
        cmbCashDrawer.EndUpdate()
    End Sub

    Private Sub InitializeSecurityLevelComboBox()
        cmbSecuirtyLevel.BeginUpdate()

        ' Adds 31 entries, from 0 to 30 inclusive, formatted with the application culture.
        For value As Integer = 0 To 30
            cmbSecuirtyLevel.Items.Add(value.ToString(My.Application.Culture))
        Next

        cmbSecuirtyLevel.EndUpdate()
    End Sub

#End Region

#Region "- Methods -"
    ''' <summary>
    ''' The combo boxes and radio buttons are not bound, so they are set from the cashier once the
    ''' base class has bound it.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        MyBase.OnLoad(e)
        ' Skipped in the designer or when no cashier is bound, because there is nothing to read.
        If Me.DesignMode OrElse Me.Cashier Is Nothing Then Return
        ' Setting SelectedIndex raises SelectedIndexChanged, which writes the same value back to
        ' the cashier.
        cmbCashDrawer.SelectedIndex = CInt(Me.Cashier.CashDrawerNumber)
        cmbSecuirtyLevel.SelectedIndex = Me.Cashier.SecurityLevel
        Select Case Me.Cashier.OverShortLimitType
            Case OverShortLimitType.LimitAmount : rdoLimitAmount.Checked = True
            Case OverShortLimitType.LimitPercent : rdoLimitPercent.Checked = True
            ' Every other limit type, NoLimit included, ends up on the no-limit button.
            Case Else : rdoNoLimit.Checked = True
        End Select
    End Sub

    Protected Sub ShowHelp()

    End Sub
#End Region

#Region "- Properties -"
    Public Property Cashier() As Cashier
        Get
            ' Returns Nothing when the binding source has no current item or its current item is
            ' not a Cashier.
            Return TryCast(bsCashier.Current, Cashier)
        End Get
        Set(ByVal value As Cashier)
            If value Is Nothing Then
                ExceptionHelper.ThrowNullObjectArgumentNullException("Cashier", GetType(Cashier))
            End If
            ' Assigning the same instance again returns early, so its handler is not attached a
            ' second time.
            If value Is Me.Cashier Then
                Return
            End If
            AddHandler value.PropertyChanged, AddressOf Me.Cashier_PropertyChanged
            MyBase.DataSource = value
        End Set
    End Property

    ''' <summary>
    ''' Supplies bsCashier to the base class as the binding source behind the form's bindings.
    ''' </summary>
    Protected Overrides ReadOnly Property ParentBindingSource() As System.Windows.Forms.BindingSource
        Get
            Return bsCashier
        End Get
    End Property

#End Region

End Class
End Namespace
