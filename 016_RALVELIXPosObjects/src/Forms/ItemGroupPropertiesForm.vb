Imports RALVELIX.Common

Namespace Forms
Public Class ItemGroupPropertiesForm
  Inherits Common.Forms.BindableFormInternal

  ''' <summary>
  ''' Snapshot of the group's code taken in the Group setter, so that validation handlers can
  ''' compare it with the edited value.
  ''' </summary>
  Private m_OriginalCode As String
  Private m_OriginalName As String

  ''' <summary>
  ''' This closes with Cancel after calling the base binding update with both flags False, whereas
  ''' the OK path passes True as the first flag.
  ''' </summary>
  Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

    UpdateUIBindings(False, False)

    DialogResult = Windows.Forms.DialogResult.Cancel
    Close()

  End Sub

  ''' <summary>
  ''' Only child groups have a parent. A SelectingParent handler receives the current parent and
  ''' level and sets Result to the choice; if Result stays Nothing, the group and the text box are
  ''' left untouched.
  ''' </summary>
  Private Sub btnParentLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnParentLookup.Click

    Cursor = Cursors.WaitCursor
    Try

      Dim child As IChildItemGroup = TryCast(Group, IChildItemGroup)

      If child Is Nothing Then
        Return
      End If

      Dim args As New LookupItemGroupEventArgs(child.Parent, child.Level)
      OnSelectingParent(args)

      If args.Result Is Nothing Then
        Return
      End If

      ' The new parent is written straight to the group here, separately from the binding update
      ' that the OK and Cancel buttons perform.
      child.SetParent(args.Result.ID)
      txtParent.Text = args.Result.Name
      ' Assigning Text in code clears a TextBox's Modified flag, so it is set again here to make
      ' the Modified property report this change.
      txtParent.Modified = True

    Finally
      ' The Finally block restores the cursor on the early Returns as well as on normal
      ' completion.
      Cursor = Cursors.Default
    End Try

  End Sub

  ''' <summary>
  ''' Name is checked before code, so a form with both fields blank warns about the name first and
  ''' focuses it. Whitespace-only text passes both checks.
  ''' </summary>
  Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click

    Cursor = Cursors.WaitCursor

    Try

      If String.IsNullOrEmpty(txtName.Text) Then
        Common.RalvelixMessageBox.Show(My.Resources.NameCannotBeBlank, Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        txtName.SelectAll()
        txtName.Focus()
        Return
      End If

      If String.IsNullOrEmpty(txtCode.Text) Then
        Common.RalvelixMessageBox.Show(My.Resources.CodeCannotBeBlank, Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        txtCode.SelectAll()
        txtCode.Focus()
        Return
      End If

      Dim args As New ItemGroupValidationEventArgs(Group, m_OriginalName, m_OriginalCode)
      ' Any ValidatingItemGroup handler can set Cancel to keep the dialog open without committing
      ' anything.
      OnValidatingItemGroup(args)
      If args.Cancel Then
        Return
      End If

      ' Bindings are committed only after every check has passed, and immediately before the
      ' dialog closes with OK.
      UpdateUIBindings(True, False)

      DialogResult = Windows.Forms.DialogResult.OK
      Close()

    Finally
      Cursor = Cursors.Default
    End Try

  End Sub

  Protected Overridable Sub HideParentControls()

    lblParent.Visible = False
    txtParent.Visible = False
    btnParentLookup.Visible = False

  End Sub

  Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
    MyBase.OnLoad(e)

    Cursor = Cursors.WaitCursor

    Try
      ' In the designer no group is assigned, so the checks below would fail.
      If DesignMode Then
        Return
      End If

      ' Group must be assigned before the form is shown.
      If Group Is Nothing Then
        ExceptionHelper.ThrowNullObjectInvalidOperationException("Group", GetType(IItemGroup))
      End If

      Dim child As IChildItemGroup = TryCast(DataSource, IChildItemGroup)

      If child IsNot Nothing Then
        ShowParentControls(child)
      Else
        HideParentControls()
      End If

      ' ShowParentControls may have filled txtParent in code, so all flags are reset to make
      ' Modified reflect only later edits and lookups.
      txtCode.Modified = False
      txtName.Modified = False
      txtParent.Modified = False

      ActiveControl = txtName
      txtName.Focus()

    Finally
      Cursor = Cursors.Default
    End Try

  End Sub

  Protected Overridable Sub OnResolvingItemGroup(ByVal e As LookupItemGroupEventArgs)
    If e Is Nothing Then
      ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(LookupItemGroupEventArgs))
    End If

    RaiseEvent ResolvingItemGroup(Me, e)
  End Sub
  Public Event ResolvingItemGroup As EventHandler(Of LookupItemGroupEventArgs)

  Protected Overridable Sub OnSelectingParent(ByVal e As LookupItemGroupEventArgs)
    If e Is Nothing Then
      ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(LookupItemGroupEventArgs))
    End If

    RaiseEvent SelectingParent(Me, e)
  End Sub
  Public Event SelectingParent As EventHandler(Of LookupItemGroupEventArgs)

  Protected Overridable Sub OnValidatingItemGroup(ByVal e As ItemGroupValidationEventArgs)
    If e Is Nothing Then
      ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(ItemGroupValidationEventArgs))
    End If

    RaiseEvent ValidatingItemGroup(Me, e)
  End Sub
  Public Event ValidatingItemGroup As EventHandler(Of ItemGroupValidationEventArgs)

  ''' <summary>
  ''' A Parent of 0 means there is no parent. Otherwise the name is resolved one level up, so a
  ''' child at level 3 asks for a level-2 group, while the lookup button passes the child's own
  ''' level.
  ''' </summary>
  Protected Overridable Sub ShowParentControls(ByVal child As IChildItemGroup)
    ExceptionHelper.ThrowIfObjectNull(child, "child", GetType(IChildItemGroup))

    lblParent.Visible = True
    If (child.Parent <> 0) Then

      Dim args As New LookupItemGroupEventArgs(child.Parent, child.Level - 1)
      OnResolvingItemGroup(args)
      If args.Result IsNot Nothing Then
        txtParent.Text = args.Result.Name
      Else
        txtParent.Text = String.Empty
      End If

    Else

      txtParent.Text = String.Empty

    End If
    txtParent.Visible = True
    btnParentLookup.Visible = True

  End Sub

  Public Property Group() As IItemGroup
    Get
      Return CType(DataSource, IItemGroup)
    End Get
    Set(ByVal value As IItemGroup)
      ' Only non-null values that are also BusinessObjectBase instances are accepted, and the
      ' original code and name are captured before the group becomes the DataSource.
      ExceptionHelper.ThrowIfObjectNull(value, "value", GetType(IItemGroup))

      Dim bo As Data.BusinessObjectBase = TryCast(value, Data.BusinessObjectBase)
      If (bo Is Nothing) Then
        ExceptionHelper.ThrowExpectingTypeArgumentException("Group", GetType(IItemGroup))
      End If

      m_OriginalCode = value.Code
      m_OriginalName = value.Name

      DataSource = bo
    End Set
  End Property

  Public Overridable ReadOnly Property Modified() As Boolean
    Get
      Return txtCode.Modified _
          OrElse txtName.Modified _
          OrElse txtParent.Modified
    End Get
  End Property

  Public Property ParentCaption() As String
    Get
      Return lblParent.Text
    End Get
    Set(ByVal value As String)
      ' Nothing is stored as an empty caption.
      If value Is Nothing Then
        value = String.Empty
      End If

      lblParent.Text = value
    End Set
  End Property

  ''' <summary>
  ''' Supplies bsGroup as the binding source that the base form binds to.
  ''' </summary>
  Protected Overrides ReadOnly Property ParentBindingSource() As System.Windows.Forms.BindingSource
    Get
      Return bsGroup
    End Get
  End Property
End Class
End Namespace
