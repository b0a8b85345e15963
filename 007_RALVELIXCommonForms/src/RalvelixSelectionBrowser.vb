''' <summary>
''' A user control that pairs a text box with a clear button and a lookup button inside a table
''' layout. Button clicks and text edits are passed on as the control's own events, so the host
''' decides what clearing or looking up means. Text, MaxLength, ReadOnly and TextBoxBackColor read
''' and write the inner text box directly. The two button-visibility flags live in fields and drive
''' both the buttons and their layout columns. The visibility and ReadOnly setters raise their
''' change events only when the value really differs.
''' </summary>
Public Class RalvelixSelectionBrowser

#Region "Constructors and Initialization."

    Public Sub New()
        InitializeComponent()
        ' The setter returns early when the new color equals the current one, so this changes
        ' something only if the designer left the text box a different color.
        TextBoxBackColor = SystemColors.Window
    End Sub

#End Region

#Region "Control Event Handlers."

    Private Sub btnClearSelection_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClearSelection.Click
        OnClearSelection(EventArgs.Empty)
    End Sub

    Private Sub btnClearSelection_EnabledChanged(ByVal sender As Object, ByVal e As EventArgs) Handles btnClearSelection.EnabledChanged
        ' This runs only when Enabled flips, keeping the picture in step with the button's state;
        ' the image shown before any flip is whatever the designer assigned.
        If btnClearSelection.Enabled Then
            btnClearSelection.BackgroundImage = My.Resources.Delete
        Else
            btnClearSelection.BackgroundImage = My.Resources.Disabled_Delete
        End If
    End Sub

    Private Sub btnLookupSelection_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnLookupSelection.Click
        OnLookupSelection(EventArgs.Empty)
    End Sub

    Private Sub btnLookupSelection_EnabledChanged(ByVal sender As Object, ByVal e As EventArgs) Handles btnLookupSelection.EnabledChanged
        If btnLookupSelection.Enabled Then
            btnLookupSelection.BackgroundImage = My.Resources.MagnifiyingGlass
        Else
            btnLookupSelection.BackgroundImage = My.Resources.Disabled_Magnifiyingglass
        End If
    End Sub

    Private Sub txtValue_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtValue.TextChanged
        ' Forwards the inner text box's edits through this control's OnTextChanged, so subscribers
        ' to this control's TextChanged see typing inside the box.
        OnTextChanged(e)
    End Sub

#End Region

#Region "Control Members."

    Public Sub Clear()
        txtValue.Clear()
    End Sub

#Region "Control Event Invokers."

    Public Event ClearButtonVisibleChanged As EventHandler

    Protected Overridable Sub OnClearButtonEnabledChanged(ByVal e As EventArgs)
        ' Substituting EventArgs.Empty means handlers never receive Nothing; the other invokers
        ' below follow the same pattern.
        If e Is Nothing Then e = EventArgs.Empty
        ' This is raised from the ClearButtonVisible setter, so it reports visibility changes
        ' despite the invoker's name.
        RaiseEvent ClearButtonVisibleChanged(Me, e)
    End Sub

    '''<summary>
    '''Occurs when the user clicks the clear button.
    '''</summary>
    Public Event ClearSelection As EventHandler

    Protected Overridable Sub OnClearSelection(ByVal e As EventArgs)
        If e Is Nothing Then e = EventArgs.Empty
        RaiseEvent ClearSelection(Me, e)
    End Sub

    Public Event LookupButtonVisibleChanged As EventHandler

    Protected Overridable Sub OnLookupButtonEnabledChanged(ByVal e As EventArgs)
        If e Is Nothing Then e = EventArgs.Empty
        ' Raised from the LookupButtonVisible setter after the layout has been updated.
        RaiseEvent LookupButtonVisibleChanged(Me, e)
    End Sub

    '''<summary>
    '''Occurs when the user clicks the lookup button.
    '''</summary>
    Public Event LookupSelection As EventHandler

    Protected Overridable Sub OnLookupSelection(ByVal e As EventArgs)
        If e Is Nothing Then e = EventArgs.Empty
        RaiseEvent LookupSelection(Me, e)
    End Sub

    Public Event ReadOnlyChanged As EventHandler

    Protected Overridable Sub OnReadOnlyChanged(ByVal e As EventArgs)
        If e Is Nothing Then e = EventArgs.Empty
        RaiseEvent ReadOnlyChanged(Me, e)
    End Sub

    Public Event TextChanged As EventHandler

    '''<remarks>
    '''This overload of OnTextChanged seems strange but is necessary because
    '''the control adds another property named Text so TextChanged is now
    '''ambiguous as to which property it's raised by. That is, there might
    '''be a conflict the between the events OnTextChanged and TextChanged
    '''when raising (which to use).
    '''</remarks>
    Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
        If e Is Nothing Then e = EventArgs.Empty
        ' Raises the TextChanged event declared in this class rather than calling the base
        ' implementation.
        RaiseEvent TextChanged(Me, e)
    End Sub

#End Region

#Region "Control Updaters."

    Private Sub UpdateClearButtonVisiblity()
        btnClearSelection.Visible = ClearButtonVisible

        If ClearButtonVisible Then
            ' When shown, column 1 sizes itself to fit the clear button.
            tlpMain.ColumnStyles(1).SizeType = SizeType.AutoSize
        Else
            ' When hidden, column 1 is fixed at zero width so the neighbouring columns can take
            ' its space.
            tlpMain.ColumnStyles(1).SizeType = SizeType.Absolute
            tlpMain.ColumnStyles(1).Width = 0
        End If
    End Sub

    Private Sub UpdateLookupButtonVisiblity()
        btnLookupSelection.Visible = LookupButtonVisible

        If LookupButtonVisible Then
            ' Column 2 plays the same role for the lookup button as column 1 does for the clear
            ' button.
            tlpMain.ColumnStyles(2).SizeType = SizeType.AutoSize
        Else
            tlpMain.ColumnStyles(2).SizeType = SizeType.Absolute
            tlpMain.ColumnStyles(2).Width = 0
        End If
    End Sub

#End Region

#Region "Control Properties."

    ''' <summary>
    ''' Starts True, so assigning True before any change skips the layout update and raises no
    ''' event.
    ''' </summary>
    Private _ClearButtonVisible As Boolean = True
    Public Property ClearButtonVisible() As Boolean
        Get
            Return _ClearButtonVisible
        End Get
        Set(ByVal Value As Boolean)
            ' Without this guard, every assignment would re-run the layout and raise
            ' ClearButtonVisibleChanged even when nothing changed.
            If Value = ClearButtonVisible Then Exit Property
            _ClearButtonVisible = Value
            UpdateClearButtonVisiblity()
            OnClearButtonEnabledChanged(EventArgs.Empty)
        End Set
    End Property

    Private _LookupButtonVisible As Boolean = True
    Public Property LookupButtonVisible() As Boolean
        Get
            Return _LookupButtonVisible
        End Get
        Set(ByVal Value As Boolean)
            If Value = LookupButtonVisible Then Exit Property
            _LookupButtonVisible = Value
            UpdateLookupButtonVisiblity()
            OnLookupButtonEnabledChanged(EventArgs.Empty)
        End Set
    End Property

    Public Property MaxLength() As Integer
        Get
            Return txtValue.MaxLength
        End Get
        Set(ByVal Value As Integer)
            ' Passes straight through with no range check of its own.
            txtValue.MaxLength = Value
        End Set
    End Property

    Public Property [ReadOnly]() As Boolean
        Get
            Return txtValue.ReadOnly
        End Get
        Set(ByVal Value As Boolean)
            ' Compares against the text box's own state, so ReadOnlyChanged fires only on a real
            ' change.
            If Value = txtValue.ReadOnly Then Exit Property
            txtValue.ReadOnly = Value
            OnReadOnlyChanged(EventArgs.Empty)
        End Set
    End Property

    Public Overrides Property Text() As String
        Get
            Return txtValue.Text
        End Get
        Set(ByVal Value As String)
            ' Assigning a different value triggers the inner box's TextChanged, which
            ' txtValue_TextChanged forwards as this control's TextChanged.
            txtValue.Text = Value
        End Set
    End Property

    Public Property TextBoxBackColor() As Color
        Get
            Return txtValue.BackColor
        End Get
        Set(ByVal Value As Color)
            ' Unlike the other guarded setters, a color change raises no event.
            If Value = TextBoxBackColor Then Exit Property
            txtValue.BackColor = Value
        End Set
    End Property

#End Region

#End Region

End Class
