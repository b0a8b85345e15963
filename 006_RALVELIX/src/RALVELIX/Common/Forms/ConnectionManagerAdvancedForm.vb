' A dialog that edits the port number of one database connection. Callers assign DataSource before
' the form loads, because Load and OK both read the connection through it. Load fills the port box
' from the connection's current port. OK writes the chosen port back to that same object, raises
' DatabaseConnectionUpdated with it, and closes with DialogResult.OK. Cancel closes without
' touching the connection.
Imports System.ComponentModel
Imports System.Data.SqlClient

Namespace RALVELIX.Common.Forms
Friend NotInheritable Class ConnectionManagerAdvancedForm : Inherits System.Windows.Forms.Form

#Region " Contructors "

#End Region

#Region " Events "
    Friend Event DatabaseConnectionUpdated As EventHandler(Of DatabaseConnectionUpdatedEventArgs)
#End Region

#Region " Properties "
    ''' <summary>
    ''' The binding source holds at most the one connection assigned here, so Current is that
    ''' connection, or Nothing before assignment.
    ''' </summary>
    Public Property DataSource As IInternalDatabaseConnection
        Get
            If bsDatabase.Current Is Nothing Then
                Return Nothing
            End If
            Return DirectCast(bsDatabase.Current, IInternalDatabaseConnection)
        End Get
        Set(ByVal value As IInternalDatabaseConnection)
            ' Wraps the single connection in a one-element array so it can serve as the binding
            ' source's list.
            bsDatabase.DataSource = New IInternalDatabaseConnection() {value}
        End Set
    End Property
#End Region

#Region " Methods "
#Region " GUI "
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Me.Cursor = Cursors.WaitCursor
        Try
            Dim database As IInternalDatabaseConnection = Me.DataSource
            ' An unchecked box with unparseable text falls back to the default port. For example,
            ' an empty box fails TryParse and stores DefaultPort.
            If (Not Me.chkDefaultPort.Checked) Then
                Dim IsPortValid As Boolean
                Dim PortNumber As Integer
                IsPortValid = Integer.TryParse(Me.txtPort.Text, PortNumber)

                If Not IsPortValid Then
                    PortNumber = DatabaseConnection.DefaultPort
                End If

                database.PortNumber = PortNumber
            Else
                database.PortNumber = DatabaseConnection.DefaultPort
            End If

            Dim args As New DatabaseConnectionUpdatedEventArgs(database)
            ' The event is raised before the dialog closes, so handlers see the updated connection
            ' while the form is still open.
            OnDatabaseConnectionUpdated(args)

            Me.DialogResult = Windows.Forms.DialogResult.OK

            Me.Close()
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub chkDefaultPort_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDefaultPort.CheckedChanged
        Dim chk As CheckBox = DirectCast(sender, CheckBox)
        ' A checked box makes the port text read-only, and OK then ignores it.
        If chk.Checked Then
            Me.lblPort.Enabled = False
            Me.txtPort.ReadOnly = True
        Else
            Me.lblPort.Enabled = True
            Me.txtPort.ReadOnly = False
        End If
    End Sub


    Private Sub ConnectionManagerAdvancedForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Cursor = Cursors.WaitCursor
        Try
            Dim database As IInternalDatabaseConnection = Me.DataSource

            Me.AcceptButton = Me.btnOk
            Me.CancelButton = Me.btnCancel

            ' A connection on port 5000, when that differs from the default, clears the checkbox
            ' and shows "5000". Otherwise the box shows the default port.
            If (database.PortNumber <> DatabaseConnection.DefaultPort) Then
                Me.chkDefaultPort.Checked = False
                Me.txtPort.Text = database.PortNumber.ToString(My.Application.Culture)
            Else
                Me.txtPort.Text = DatabaseConnection.DefaultPort.ToString(My.Application.Culture)
            End If
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub txtPort_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPort.KeyPress
        ' Only accept numbers
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> ControlChars.Back Then
            e.Handled = True
        End If
    End Sub
    Private Sub txtPort_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtPort.Validating
        Dim tb As TextBox = DirectCast(sender, TextBox)
        Dim s As String = tb.Text
        Dim port As Integer = DatabaseConnection.ParseTimeout(s)
        ' An out-of-range value warns the user, selects the text, and cancels validation, which
        ' keeps focus in the box until the value is corrected.
        If port < DatabaseConnection.MinPort OrElse port > DatabaseConnection.MaxPort Then
            Dim msg As String = String.Format(My.Application.Culture, My.Resources.InvalidValueForTypeMessage, s, Me.lblPort.Text.Trim(":"c))
            RalvelixMessageBox.Show(msg, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            tb.SelectAll()
            tb.Focus()
            e.Cancel = True
        End If
    End Sub

#End Region
#Region " Eventraisers "
    Private Sub OnDatabaseConnectionUpdated(ByVal e As DatabaseConnectionUpdatedEventArgs)
        ' Throws through the helper before raising the event, so subscribers never receive null
        ' arguments.
        If (e Is Nothing) Then

            ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(DatabaseConnectionUpdatedEventArgs))
        End If

        RaiseEvent DatabaseConnectionUpdated(Me, e)
    End Sub

#End Region
#End Region


End Class
End Namespace
