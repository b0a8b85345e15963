' Dialog that builds SerialEntry records holding up to three serial numbers. It makes either one
' entry typed by hand or a numbered run generated from starting values. Each record object comes
' from the host: the form raises NewSerialNumberRequested and reads the Result the handler sets.
' The finished collection is announced through SerialNumbersAdded and kept for Numbers.
' SerialNumberCount must be set before the form loads, because Load is where the second and third
' boxes become editable, and their ReadOnly state later drives validation.
Option Strict On
Option Explicit On

Imports RALVELIX.Common
Imports RALVELIX.Data

Namespace Forms
Public Class AddSerialNumberForm

#Region "Member Variables"

    ''' <summary>
    ''' Left Nothing until OK succeeds; then holds a one-element array for manual entry or the
    ''' generated array for auto-generation.
    ''' </summary>
    Private m_Numbers As IEnumerable(Of SerialEntry)
    ''' <summary>
    ''' Defaults to one serial per entry; the property setter restricts it to 1 through 3.
    ''' </summary>
    Private m_SerialNumberCount As Integer = 1

#End Region

#Region "Events"

    ''' <summary>
    ''' Handlers are expected to set Result to a SerialEntry; the form never constructs entries
    ''' itself, it only fills in numbers and status.
    ''' </summary>
    Public Event NewSerialNumberRequested As EventHandler(Of LookupEventArgs(Of SerialEntry))
    Public Event SerialNumbersAdded As EventHandler(Of SerialNumbersAddedEventArgs)

#End Region

#Region "Event Handlers"

    Private Sub AddSerialNumberForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Cursor = Cursors.WaitCursor
        Try
            ' Inside the Try so the Finally still resets the cursor when the form is opened in the
            ' designer.
            If Me.DesignMode Then Exit Sub

            ' A count of 3 passes both checks, so boxes 2 and 3 are both enabled.
            If SerialNumberCount >= 2 Then
                lblSerialNumber2.Enabled = True
                txtSerialNumber2.Enabled = True
                txtSerialNumber2.ReadOnly = False
            End If

            If SerialNumberCount = 3 Then
                lblSerialNumber3.Enabled = True
                txtSerialNumber3.Enabled = True
                txtSerialNumber3.ReadOnly = False
            End If

            txtSerialNumber1.Focus()
        Finally
            Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click

        Cursor = Cursors.WaitCursor

        Try
            Dim serial1Start As String = txtSerialNumber1.Text
            Dim serial2Start As String = txtSerialNumber2.Text
            Dim serial3Start As String = txtSerialNumber3.Text

            If chkAutoGenerateNumbers.Checked Then

                Dim tmp As String = txtNumberToCreate.Text

                If tmp = String.Empty Then
                    RalvelixMessageBox.Show(My.Resources.AutoGenCountCannotBeBlank, Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                Else
                    Dim autoGenCount As Integer
                    ' A non-numeric count leaves autoGenCount at 0, which GenerateSerialNumbers
                    ' rejects as below 1.
                    Integer.TryParse(tmp, autoGenCount)

                    ' The start value is the serial box text followed by the Start With text, e.g.
                    ' box "1" and Start With "05" give "105", later parsed as 105; a read-only
                    ' Start With box adds nothing.
                    If txtStartSN1With.ReadOnly = False Then serial1Start = serial1Start & txtStartSN1With.Text
                    If txtStartSN2With.ReadOnly = False Then serial2Start = serial2Start & txtStartSN2With.Text
                    If txtStartSN3With.ReadOnly = False Then serial3Start = serial3Start & txtStartSN3With.Text

                    m_Numbers = GenerateSerialNumbers(autoGenCount, serial1Start, serial2Start, serial3Start, chkMarkAsSold.Checked)
                End If
            Else
                ' Boxes 2 and 3 are checked only when Load made them editable, that is, when
                ' SerialNumberCount allows them.
                If serial1Start = String.Empty Then
                    RalvelixMessageBox.Show(My.Resources.SerialNumber1CannotBeBlank, Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                ElseIf txtSerialNumber2.ReadOnly = False AndAlso serial2Start = String.Empty Then
                    RalvelixMessageBox.Show(My.Resources.SerialNumber2CannotBeBlank, Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                ElseIf txtSerialNumber3.ReadOnly = False AndAlso serial3Start = String.Empty Then
                    RalvelixMessageBox.Show(My.Resources.SerialNumber3CannotBeBlank, Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If

                Dim args As New LookupEventArgs(Of SerialEntry)
                OnNewSerialNumberRequested(args)
                Dim se As SerialEntry = args.Result

                ' If the host supplies no entry, the dialog stays open and SerialNumbersAdded is
                ' not raised.
                If se Is Nothing Then Exit Sub

                ' All three strings are copied even when SerialNumberCount is lower; boxes that
                ' were never enabled contribute whatever text they hold.
                se.SerialNumber1 = serial1Start
                se.SerialNumber2 = serial2Start
                se.SerialNumber3 = serial3Start

                If chkMarkAsSold.Checked Then se.Status = SerialNumberStatus.Sold

                m_Numbers = New SerialEntry() {se}

            End If

            ' Reached by both paths; subscribers receive the same collection that Numbers later
            ' returns.
            Dim e2 As New SerialNumbersAddedEventArgs(m_Numbers)
            OnSerialNumbersAdded(e2)

            DialogResult = Windows.Forms.DialogResult.OK
            Close()

        Finally
            ' Runs on every early Exit Sub and on exceptions, including one raised from
            ' GenerateSerialNumbers.
            Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub chkAutoGenerateNumbers_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAutoGenerateNumbers.CheckedChanged

        Dim chk As CheckBox = CType(sender, CheckBox)
        Dim checked As Boolean = chk.Checked

        ' Enabled and ReadOnly are always set as opposites, and btnOk_Click reads ReadOnly to
        ' decide whether a Start With value is appended.
        txtNumberToCreate.Enabled = checked
        txtNumberToCreate.ReadOnly = Not checked

        chkStartSN1With.Enabled = checked
        chkStartSN2With.Enabled = checked
        chkStartSN3With.Enabled = checked

        ' A Start With box is editable only when auto-generate and its own checkbox are both
        ' ticked. The per-box handlers below apply the same test, so toggling the checkboxes in
        ' either order ends in the same state.
        txtStartSN1With.Enabled = (checked AndAlso chkStartSN1With.Checked)
        txtStartSN1With.ReadOnly = Not (checked AndAlso chkStartSN1With.Checked)

        txtStartSN2With.Enabled = (checked AndAlso chkStartSN2With.Checked)
        txtStartSN2With.ReadOnly = Not (checked AndAlso chkStartSN2With.Checked)

        txtStartSN3With.Enabled = (checked AndAlso chkStartSN3With.Checked)
        txtStartSN3With.ReadOnly = Not (checked AndAlso chkStartSN3With.Checked)

    End Sub

    ''' <summary>
    ''' Repeats the combined condition from chkAutoGenerateNumbers_CheckedChanged for box 1; the
    ''' next two handlers do the same for boxes 2 and 3.
    ''' </summary>
    Private Sub chkStartSN1With_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkStartSN1With.CheckedChanged

        Dim chk As CheckBox = CType(sender, CheckBox)
        Dim checked As Boolean = chk.Checked

        txtStartSN1With.Enabled = (checked AndAlso chkAutoGenerateNumbers.Checked)
        txtStartSN1With.ReadOnly = Not (checked AndAlso chkAutoGenerateNumbers.Checked)

    End Sub

    Private Sub chkStartSN2With_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkStartSN2With.CheckedChanged

        Dim chk As CheckBox = CType(sender, CheckBox)
        Dim checked As Boolean = chk.Checked

        txtStartSN2With.Enabled = (checked AndAlso chkAutoGenerateNumbers.Checked)
        txtStartSN2With.ReadOnly = Not (checked AndAlso chkAutoGenerateNumbers.Checked)

    End Sub

    Private Sub chkStartSN3With_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkStartSN3With.CheckedChanged

        Dim chk As CheckBox = CType(sender, CheckBox)
        Dim checked As Boolean = chk.Checked

        txtStartSN3With.Enabled = (checked AndAlso chkAutoGenerateNumbers.Checked)
        txtStartSN3With.ReadOnly = Not (checked AndAlso chkAutoGenerateNumbers.Checked)

    End Sub

#End Region

#Region "Methods"

    ''' <summary>
    ''' Requests autoGenCount entries from the host and numbers them consecutively from each parsed
    ''' start value, filling only as many serial fields as SerialNumberCount allows.
    ''' </summary>
    Protected Overridable Function GenerateSerialNumbers(ByVal autoGenCount As Integer, _
                                                         ByVal serial1Start As String, _
                                                         ByVal serial2Start As String, _
                                                         ByVal serial3Start As String, _
                                                         ByVal markAsSold As Boolean) As IEnumerable(Of SerialEntry)

        If autoGenCount < 1 Then ExceptionHelper.ThrowMustBeGreaterThanZeroArgumentOutOfRangeException("serialCount")
        ' Nothing is treated as empty, which TryParse then turns into a start of 0.
        If serial1Start Is Nothing Then serial1Start = String.Empty
        If serial2Start Is Nothing Then serial2Start = String.Empty
        If serial3Start Is Nothing Then serial3Start = String.Empty

        Dim e As LookupEventArgs(Of SerialEntry)

        Dim serial1StartInt As Integer
        ' Parse failures are ignored, so a non-numeric start such as "AB12" begins at 0, and
        ' leading zeros are lost when the counters are converted back with ToString.
        Integer.TryParse(serial1Start, serial1StartInt)

        Dim serial2StartInt As Integer
        Integer.TryParse(serial2Start, serial2StartInt)

        Dim serial3StartInt As Integer
        Integer.TryParse(serial3Start, serial3StartInt)

        Dim list As New List(Of SerialEntry)
        For i As Integer = 1 To autoGenCount

            e = New LookupEventArgs(Of SerialEntry)
            OnNewSerialNumberRequested(e)
            Dim se As SerialEntry = e.Result

            ' A skipped entry does not advance the counters, so the result can be shorter than
            ' autoGenCount with no gap in numbering. For example, a count of 3 from 100 where the
            ' second request returns Nothing gives 100 and 101.
            If se Is Nothing Then Continue For

            se.SerialNumber1 = serial1StartInt.ToString
            serial1StartInt += 1S

            If SerialNumberCount >= 2 Then
                se.SerialNumber2 = serial2StartInt.ToString
                serial2StartInt += 1S
            End If

            If SerialNumberCount = 3 Then
                se.SerialNumber3 = serial3StartInt.ToString
                serial3StartInt += 1S
            End If

            If markAsSold Then se.Status = SerialNumberStatus.Sold

            list.Add(se)

        Next

        ' ToArray copies the list, so the returned collection no longer tracks the local list.
        Return list.ToArray

    End Function

    ''' <summary>
    ''' Derived forms can override this to change how entries are obtained; a Nothing argument is
    ''' rejected via ExceptionHelper before the event is raised.
    ''' </summary>
    Protected Overridable Sub OnNewSerialNumberRequested(ByVal e As LookupEventArgs(Of SerialEntry))
        If e Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(LookupEventArgs(Of SerialEntry)))
        RaiseEvent NewSerialNumberRequested(Me, e)
    End Sub

    Protected Overridable Sub OnSerialNumbersAdded(ByVal e As SerialNumbersAddedEventArgs)
        If e Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(SerialNumbersAddedEventArgs))
        RaiseEvent SerialNumbersAdded(Me, e)
    End Sub

#End Region

#Region "Accessors"

    ''' <summary>
    ''' Nothing until OK completes successfully, so Cancel leaves it unset.
    ''' </summary>
    Public ReadOnly Property Numbers() As IEnumerable(Of SerialEntry)
        Get
            Return m_Numbers
        End Get
    End Property

    Public Property SerialNumberCount() As Integer
        Get
            Return m_SerialNumberCount
        End Get
        Set(ByVal value As Integer)
            ' Values outside 1 to 3 are rejected. A change after Load does not re-enable boxes but
            ' does change how many fields generation fills.
            If value < 1 OrElse value > 3 Then ExceptionHelper.ThrowNumericArgumentOutOfRangeException("value", 1, 3)
            m_SerialNumberCount = value
        End Set
    End Property

#End Region

End Class
End Namespace
