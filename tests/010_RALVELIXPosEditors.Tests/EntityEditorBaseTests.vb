Imports System.Data.SqlClient
Imports RALVELIX.Pos.Editors

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class EntityEditorBaseTests

    ''' <summary>A row the test editor lists; it never reaches a database.</summary>
    Public Class Row
        Implements IEntity
        Public Property Id As Integer Implements IEntity.Id
        Public ReadOnly Property IsNew As Boolean Implements IEntity.IsNew
            Get
                ' Id 0 counts as new, so rows given an id act as stored ones.
                Return Id = 0
            End Get
        End Property
    End Class

    ''' <summary>An editor over a fixed list of rows, with or without editing.</summary>
    Private Class RowEditor
        Inherits EntityEditorBase(Of Row)

        Private ReadOnly m_Rows As List(Of Row)
        Private ReadOnly m_Editing As Boolean

        Public Sub New(ByVal rows As List(Of Row), ByVal editing As Boolean)
            ' The SqlConnection has no connection string; the lookup data comes from the fixed
            ' list instead.
            MyBase.New(New SqlConnection(), "RMS")
            m_Rows = rows
            m_Editing = editing
        End Sub

        Public ReadOnly Property Form As EntityLookupForm
            Get
                ' Exposes the base's lookup form so the test's timer can reach its buttons.
                Return EntityLookupForm
            End Get
        End Property

        Protected Overrides Function FetchLookupData() As IEnumerable(Of Row)
            Return m_Rows
        End Function

        Protected Overrides ReadOnly Property EntityLookupFormDataGridViewColumns As DataGridViewColumn()
            Get
                ' One column bound to Id is enough for the grid to show the rows.
                Return {New DataGridViewTextBoxColumn With {.DataPropertyName = "Id", .Name = "Id"}}
            End Get
        End Property

        Protected Overrides ReadOnly Property EntityLookupFormTitle As String
            Get
                Return "Rows"
            End Get
        End Property

        Protected Overrides ReadOnly Property SupportsEditing As Boolean
            Get
                Return m_Editing
            End Get
        End Property
    End Class

    <Fact>
    Public Sub EditOptionsOnAnEditorWithoutEditingAreRefused()
        Using editor As New RowEditor(New List(Of Row), False)
            Dim refused = Assert.Throws(Of InvalidOperationException)(Sub() editor.LookupEntities(LookupOptions.AllowNew Or LookupOptions.AllowSelection))
            Assert.Equal("This editor does not allow adding, editing or deleting entries.", refused.Message)
        End Using
    End Sub

    <Fact>
    Public Sub AnEmptyListStillEnablesNewAndASelectionIsReturned()
        ' Runs once with no rows and once with a row of Id 7, since New must be enabled in both
        ' cases.
        For Each rows In {New List(Of Row), New List(Of Row) From {New Row With {.Id = 7}}}
            Using editor As New RowEditor(rows, True)
                Dim newEnabled As Boolean
                ' LookupEntities does not return until the form closes, so a timer ticking every
                ' 100 ms on the message loop drives the form from inside the call.
                Dim timer As New Timer With {.Interval = 100}
                Dim ticks As Integer
                AddHandler timer.Tick,
                    Sub()
                        ticks += 1
                        Dim form As EntityLookupForm = editor.Form
                        Dim newButton As Button = DirectCast(form.Controls.Find("NewButton", True)(0), Button)
                        ' Waits until New is enabled, giving up after 100 ticks, about 10 seconds,
                        ' so the form still closes and the assert reports the failure.
                        If Not newButton.Enabled AndAlso ticks < 100 Then Return
                        timer.Stop()
                        newEnabled = newButton.Enabled
                        If rows.Count > 0 Then
                            ' With a row, selecting it and pressing OK puts that row in the
                            ' result; with none, closing the form should give an empty result.
                            form.SelectEntity(rows(0))
                            DirectCast(form.Controls.Find("OkButton", True)(0), Button).PerformClick()
                        Else
                            form.Close()
                        End If
                    End Sub
                timer.Start()
                Dim result = editor.LookupEntities(LookupOptions.AllowNew Or LookupOptions.AllowSelection)
                Assert.True(newEnabled)
                ' The result ids must equal the list's: none for the empty run and 7 for the
                ' other.
                Assert.Equal(rows.Select(Function(r) r.Id), result.Select(Function(r) r.Id))
            End Using
        Next
    End Sub

End Class
