' Edits one database connection held by the binding source bsDatabase and lets the user test, save
' or reload it. The Connection property wraps the given connection in a one-element array so that
' the binding source's Current item is that connection, and every other member reads it back
' through that property. Key and validation handlers restrict the timeout to digits and a parsable
' value, and rewrite a server name of "local" as "(local)". Testing first checks that the database
' and server fields are filled in, then reports success or the DbException text. Saving adds
' custom connections to ConnectionManager.CustomConnections before calling ConnectionManager.Save.
Imports System.ComponentModel
Imports System.Data.Common
Imports System.Diagnostics.CodeAnalysis
Imports System.Text.RegularExpressions

Namespace RALVELIX.Common.Forms
Public Class DatabaseConnectionControl
 
    ''' <summary>
    ''' Anchored on both ends and case-insensitive, so only the whole text matches: "LOCAL" becomes
    ''' "(local)", while "localhost" stays as it is.
    ''' </summary>
    Private Shared ReadOnly replacer As New Regex(String.Concat("^", "local", "$"), RegexOptions.IgnoreCase Or RegexOptions.Compiled)

    Private Sub btnAdvanced_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdvanced.Click
        ' The cursor is reset in Finally, so an early Exit Sub or an exception still restores it.
        Me.Cursor = Cursors.WaitCursor
        Try
            Dim currentConnection As IInternalDatabaseConnection = Me.Connection
            If currentConnection Is Nothing Then
                Exit Sub
            End If

            'Display Advanced Dialog
            Using frm As New ConnectionManagerAdvancedForm
                frm.DataSource = currentConnection
                frm.ShowDialog(Me)
            End Using
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnTestConnection_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTestConnection.Click
        Me.Cursor = Cursors.WaitCursor
        Try
            'Validate connection info 
            Dim valid As Boolean = Me.ValidateConnectionInformation()
            ' Returning inside Try still runs the Finally block, so the wait cursor is cleared
            ' when validation fails.
            If Not valid Then Return
            Dim currentConnection As IInternalDatabaseConnection = Me.Connection

            If currentConnection Is Nothing Then
                Exit Sub
            End If
            ' A failed connection is signalled only by an exception, so reaching the next line
            ' means the test succeeded.
            currentConnection.TestConnection()

            'If no Exception Report Success
            RalvelixMessageBox.Show(My.Resources.DatabaseTestSuccessfulMessage, My.Resources.ConnectToDatabaseText, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        Catch ex As DbException
            'Report Failure
            RalvelixMessageBox.Show(ex.Message, My.Resources.ConnectToDatabaseText, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub Textbox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtServerName.GotFocus, _
                                                                                         txtTimeout.GotFocus, _
                                                                                         txtUserName.GotFocus, _
                                                                                         txtPassword.GotFocus, _
                                                                                         txtDatabase.GotFocus
        ' Selecting all the text means typing replaces the old value instead of appending to it.
        DirectCast(sender, TextBox).SelectAll()
    End Sub

    Private Sub txtServerName_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtServerName.Validated
        ' Validated runs only after validation has passed, so the rewrite applies to accepted
        ' text.
        Me.txtServerName.Text = replacer.Replace(Me.txtServerName.Text, "(local)")
    End Sub

    Private Sub txtTimeout_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTimeout.KeyPress
        ' Only digits and backspace get through; pasted text skips KeyPress, so Validating checks
        ' the value again.
        If Not Char.IsDigit(e.KeyChar) AndAlso Not e.KeyChar = ControlChars.Back Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtTimeout_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtTimeout.Validating
        Dim textValue As String = Me.txtTimeout.Text
        Dim value As Integer = DatabaseConnection.ParseTimeout(textValue)
        ' ParseTimeout signals an unparsable value with -1, for example an empty box or pasted
        ' letters.
        If value = -1 Then
            Dim msg As String = String.Format(My.Application.Culture, My.Resources.InvalidValueForTypeMessage, textValue, My.Resources.ConnectionTimeout)
            RalvelixMessageBox.Show(msg, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Me.txtTimeout.SelectAll()
            Me.txtTimeout.Focus()
            ' Cancelling keeps focus in the timeout box until a valid value is entered.
            e.Cancel = True
        End If
    End Sub


    <SuppressMessage("Microsoft.Performance", "CA1822:MarkMembersAsStatic", Justification:="Done to make it easier for downstream clients to call.")> _
    Public Sub CancelChanges()
        ' Uses no instance state, which is why the static-member warning is suppressed.
        ConnectionManager.Reload()
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        MyBase.OnLoad(e)
        ' Runs after the base load so the server name field starts with focus.
        Me.ActiveControl = Me.txtServerName
        Me.txtServerName.Focus()
    End Sub


    Public Sub SaveConnection()
        If Me.Connection.ConnectionType = ConnectionType.Custom Then
            ' The name check comes before Add, so an unnamed custom connection is never added to
            ' the list.
            If String.IsNullOrEmpty(Me.Connection.ConnectionName) Then
                ExceptionHelper.ThrowCannotBeNullOrEmptyStringInvalidOperationException("DatabaseConnection.ConnectionName")
            End If
            ConnectionManager.CustomConnections.Add(Me.Connection)
        End If
        ' Non-custom connections skip the list and are only saved.
        ConnectionManager.Save()
    End Sub

    Public Function ValidateConnectionInformation() As Boolean
        ' The database is checked before the server, so when both are blank only the database
        ' message appears and that field gets focus.
        If String.IsNullOrEmpty(Me.txtDatabase.Text) Then
            RalvelixMessageBox.Show(My.Resources.BlankDatabaseNameMessage, My.Resources.MissingInformation, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Me.txtDatabase.SelectAll()
            Me.txtDatabase.Focus()
            Return False
        ElseIf String.IsNullOrEmpty(Me.txtServerName.Text) Then
            RalvelixMessageBox.Show(My.Resources.BlankServerNameMessage, My.Resources.MissingInformation, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Me.txtServerName.SelectAll()
            Me.txtServerName.Focus()
            Return False
        End If
        Return True
    End Function

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Property Connection() As DatabaseConnection
        Get
            ' TryCast yields Nothing when the list is empty or Current is not a
            ' DatabaseConnection.
            Return TryCast(Me.bsDatabase.Current, DatabaseConnection)
        End Get
        Set(ByVal value As DatabaseConnection)
            If value Is Nothing Then
                Me.bsDatabase.Clear()
            End If
            ' When value is Nothing the array holds one null element, so the getter then returns
            ' Nothing.
            Me.bsDatabase.DataSource = New IInternalDatabaseConnection() {value}
        End Set
    End Property
End Class
End Namespace
