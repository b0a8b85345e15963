' Shows a dialog for creating or editing one database connection, held in a binding source and
' displayed through a connection editor control. Setting Connection before the form loads fills
' both of them. On load, the form picks New or Edit mode from whether that connection has a name.
' OK validates through the editor, raises the updated event carrying the connection and the mode,
' then closes with DialogResult.OK.
Namespace RALVELIX.Common.Forms
Friend NotInheritable Class CustomDatabaseConnectionForm
    Public Event CustomDatabaseConnectionUpdated As EventHandler(Of CustomDatabaseConnectionUpdatedEventArgs)

    Friend Enum EditType
        [New]
        Edit
    End Enum
    Private m_Type As EditType

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' The Finally block puts the cursor back even when validation fails, the connection is
        ' Nothing, or a handler throws.
        Me.Cursor = Cursors.WaitCursor
        Try
            Dim result As Boolean = connectionEditor.ValidateConnectionInformation()
            ' If validation fails the form stays open, so the user can correct the input.
            If Not result Then
                Return
            End If

            Dim selectedConnection As IInternalDatabaseConnection = Me.Connection
            If selectedConnection Is Nothing Then
                Return
            End If

            Dim args As New CustomDatabaseConnectionUpdatedEventArgs(selectedConnection, Me.Type)

            ' Handlers run while the form is still open, before DialogResult is set.
            OnCustomDatabaseConnectionUpdated(args)

            DialogResult = DialogResult.OK
            Me.Close()
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub txtConnectionName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtConnectionName.TextChanged
        Dim tb As TextBox = DirectCast(sender, TextBox)
        Dim newName As String = tb.Text
        ' For example, "Sales" becomes "Sales " followed by the server resource text, while an
        ' empty name gives only the resource text.
        If Not String.IsNullOrEmpty(newName) Then
            newName &= " "
        End If
        newName &= My.Resources.DatabaseServerText
        connectionEditor.Text = newName
    End Sub

    Private Sub OnCustomDatabaseConnectionUpdated(ByVal e As CustomDatabaseConnectionUpdatedEventArgs)
        If e Is Nothing Then
            ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(CustomDatabaseConnectionUpdatedEventArgs))
        End If
        RaiseEvent CustomDatabaseConnectionUpdated(Me, e)
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        MyBase.OnLoad(e)
        Me.Cursor = Cursors.WaitCursor
        Try
            ' A missing connection, or one whose name is Nothing or empty, counts as new.
            If Me.Connection Is Nothing OrElse String.IsNullOrEmpty(Me.Connection.ConnectionName) Then
                m_Type = EditType.New
            Else
                m_Type = EditType.Edit
            End If

            If Me.Type = EditType.Edit Then
                ' In edit mode the name is locked, and focus goes straight to the editor.
                txtConnectionName.ReadOnly = True
                txtConnectionName.TabStop = False
                Dim currentConnection As IInternalDatabaseConnection = Me.Connection
                Me.Text = currentConnection.ConnectionName & " " & My.Resources.ConnectionText
                Me.ActiveControl = connectionEditor
                connectionEditor.Focus()
            Else
                Me.ActiveControl = txtConnectionName
                txtConnectionName.Focus()
            End If
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Public Property Connection() As DatabaseConnection
        Get
            ' Returns Nothing when the binding source has no current item or the item is not a
            ' DatabaseConnection.
            Return TryCast(bsDatabase.Current, DatabaseConnection)
        End Get
        Set(ByVal value As DatabaseConnection)
            ' Wrapping the value in a one-element array makes it the binding source's sole and
            ' current item.
            bsDatabase.DataSource = New IInternalDatabaseConnection() {value}
            connectionEditor.Connection = value
        End Set
    End Property

    Private ReadOnly Property Type() As EditType
        Get
            Return m_Type
        End Get
    End Property
End Class
End Namespace
