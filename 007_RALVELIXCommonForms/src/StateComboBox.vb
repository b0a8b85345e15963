Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms
Imports RALVELIX.Common
Imports RALVELIX.Data


''' <summary>Represents a <see cref="RALVELIX.Data.State">State</see> in a combo box.</summary>
<EditorBrowsable(EditorBrowsableState.Never)> _
<LookupBindingProperties()> _
<Editor()> _
Public Class StateComboBox
	Inherits System.Windows.Forms.ComboBox


#Region " Constructor "

	''' <summary>Initializes a new instance of <see cref="StateComboBox">StateComboBox</see>.</summary>
	Public Sub New()
		' Binding the base list to the state collection makes it the only source of entries.
		' It must come first, because reading Items here creates the collection.
		MyBase.DataSource = Items
		' DefaultValue declares Long, so the designer only serializes other values. The setter
		' raises DisplayModeChanged only when Long differs from the field's initial enum
		' value.
		DisplayMode = Forms.StateDisplayMode.Long
		' DropDownList keeps typed text out, so the selection is always one of the listed
		' states.
		DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		' Owner drawing makes OnDrawItem supply every entry's text. MyBase is required because
		' DrawMode is shadowed as read-only here.
		MyBase.DrawMode = Windows.Forms.DrawMode.OwnerDrawFixed
	End Sub

#End Region


#Region " Raise events "

	''' <summary>Raises the <see cref="DisplayModeChanged">DisplayModeChanged</see> event.</summary>
	''' <param name="e">
	''' An <see cref="EventArgs">EventArgs</see> that contains the event data.
	''' </param>
	''' <exception cref="ArgumentNullException">
	''' <paramref name="e">e</paramref> is null.
	''' </exception>
	''' <remarks>
	''' <para>
	''' Overriding OnDisplayModeChanged in a derived class allows a class to handle the
	''' event without attaching a delegate. This is the preferred technique for handling
	''' the event in a derived class.
	''' </para>
	''' </remarks>
	Protected Overridable Sub OnDisplayModeChanged(ByVal e As EventArgs)
		' Callers inside this class pass EventArgs.Empty. A null argument only comes from
		' derived classes.
		If e Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(EventArgs))
		RaiseEvent DisplayModeChanged(Me, e)
	End Sub

	''' <summary>Raises the <see cref="SelectedStateChanged">SelectedStateChanged</see> event.</summary>
	''' <param name="e">
	''' An <see cref="EventArgs">EventArgs</see> that contains the event data.
	''' </param>
	''' <exception cref="ArgumentNullException">
	''' <paramref name="e">e</paramref> is null.
	''' </exception>
	''' <remarks>
	''' <para>
	''' Overriding OnSelectedStateChanged in a derived class allows a class to handle the
	''' event without attaching a delegate. This is the preferred technique for handling
	''' the event in a derived class.
	''' </para>
	''' </remarks>
	Protected Overridable Sub OnSelectedStateChanged(ByVal e As EventArgs)
		If e Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(EventArgs))
		RaiseEvent SelectedStateChanged(Me, e)
	End Sub

	''' <summary>Raises the <see cref="UnknownStateCaptionChanged">UnknownStateCaptionChanged</see> event.</summary>
	''' <param name="e">
	''' An <see cref="EventArgs">EventArgs</see> that contains the event data.
	''' </param>
	''' <exception cref="ArgumentNullException">
	''' <paramref name="e">e</paramref> is null.
	''' </exception>
	''' <remarks>
	''' <para>
	''' Overriding OnUnknownStateCaptionChanged in a derived class allows a class to handle
	''' the event without attaching a delegate. This is the preferred technique for handling
	''' the event in a derived class.
	''' </para>
	''' </remarks>
	Protected Overridable Sub OnUnknownStateCaptionChanged(ByVal e As EventArgs)
		If e Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(EventArgs))
		RaiseEvent UnknownStateCaptionChanged(Me, e)
	End Sub

#End Region


	''' <summary>Raises the <see cref="DrawItem">DrawItem</see> event.</summary>
	''' <param name="e">
	''' A <see cref="DrawItemEventArgs">DrawItemEventArgs</see> that contains the event data.
	''' </param>
	''' <remarks>
	''' Overriding OnDrawItem in a derived class allows a class to handle the event without
	''' attaching a delegate. This is the preferred technique for handling the event in a
	''' derived class.
	''' </remarks>
	Protected Overrides Sub OnDrawItem(ByVal e As System.Windows.Forms.DrawItemEventArgs)
		' Background and focus rectangle are drawn before the index checks. This way the edit
		' area is still cleared when no item is selected.
		MyBase.OnDrawItem(e)
		e.DrawBackground()
		e.DrawFocusRectangle()
		' An index of -1 means there is no item to draw, for example the edit portion with
		' nothing selected.
		If e.Index < 0 Then Exit Sub
		If e.Index > (Items.Count + 1) Then Exit Sub
		Dim currentState As State = CType(Items.Item(e.Index), State)
		Dim stateText As String
		Dim flags As TextFormatFlags
		' The Empty entry shows the configurable caption instead of a state name.
		If currentState = State.Empty Then
			stateText = UnknownStateCaption
		ElseIf DisplayMode = StateDisplayMode.Long Then
			stateText = currentState.ToLongStateString()
		Else
			stateText = currentState.ToShortStateString()
		End If
		' The Preserve flags make TextRenderer honour the clipping and transform of the
		' supplied Graphics. VerticalCenter centres the text within the item height.
		flags = TextFormatFlags.VerticalCenter Or _
			TextFormatFlags.PreserveGraphicsClipping Or _
			TextFormatFlags.PreserveGraphicsTranslateTransform
		' e.ForeColor switches to the highlight text colour for the selected entry, so
		' selected items stay readable.
		TextRenderer.DrawText(e.Graphics, stateText, Font, e.Bounds, e.ForeColor, flags)
	End Sub

	''' <summary>Raises the <see cref="SelectedIndexChanged">SelectedIndexChanged</see> event.</summary>
	''' <param name="e">An <see cref="EventArgs">EventArgs</see> that contains the event data.</param>
	''' <remarks>
	''' Overriding OnSelectedIndexChanged in a derived class allows a class to handle the
	''' event without attaching a delegate.  This is the preferred technique for handling
	''' the event in a derived class.
	''' </remarks>
	Protected Overrides Sub OnSelectedIndexChanged(ByVal e As EventArgs)
		MyBase.OnSelectedIndexChanged(e)
		' Any index change raises SelectedStateChanged, including changes from the
		' SelectedState setter and from data binding. It runs after the base handlers.
		OnSelectedStateChanged(EventArgs.Empty)
	End Sub


	''' <summary>Gets or sets the selected state.</summary>
	''' <value>
	''' The selected <see cref="RALVELIX.Data.State">RALVELIX.Data.State</see>. When getting, if
	''' there is no selected state it returns <see
	''' cref="RALVELIX.Data.State.Empty">State.Empty</see>.
	''' </value>
	<DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
	<Bindable(BindableSupport.Default, BindingDirection.TwoWay)> _
	<Browsable(True)> _
	Public Property SelectedState() As State
		Get
			' Callers get State.Empty instead of Nothing when nothing is selected.
			If MyBase.SelectedItem Is Nothing Then
				Return State.Empty
			Else
				Return CType(MyBase.SelectedItem, State)
			End If
		End Get
		Set(ByVal value As State)
			' The base control looks up the matching entry in the list, so value must compare
			' equal to one of the collection's states to be selected.
			MyBase.SelectedItem = value
		End Set
	End Property

	''' <summary>Occurs when the <see cref="SelectedState" /> property value has been changed.</summary>
	Public Event SelectedStateChanged As EventHandler


	Private m_DisplayMode As StateDisplayMode
	''' <summary>Gets or sets the <see cref="StateDisplayMode">StateDisplayMode</see>
	''' used to display the states in the control.</summary>
	<DefaultValue(GetType(StateDisplayMode), "Long")> _
	<Browsable(True)> _
	<Category("Behavior")> _
	Public Property DisplayMode() As StateDisplayMode
		Get
			Return m_DisplayMode
		End Get
		Set(ByVal value As StateDisplayMode)
			' No event is raised when the mode is unchanged.
			If value = DisplayMode Then Exit Property
			m_DisplayMode = value
			OnDisplayModeChanged(EventArgs.Empty)
		End Set
	End Property


	Private m_StateCollection As StateCollection
	''' <summary>Gets the collection of states contained in the combo box.</summary>
	''' <value>A <see cref="StateCollection">StateCollection</see> instance.</value>
	<Browsable(False)> _
	<MergableProperty(False)> _
	Public Shadows ReadOnly Property Items() As StateCollection
		Get
			' Created on first access because the constructor reads Items before anything
			' else. This shadows the base Items, so callers see a read-only list of State
			' values.
			If m_StateCollection Is Nothing Then
				m_StateCollection = New StateCollection()
			End If
			Return m_StateCollection
		End Get
	End Property


	''' <summary>Occurs when the <see cref="DisplayMode" /> property value has been changed.</summary>
	Public Event DisplayModeChanged As EventHandler


#Region " Hidden base class properties and events "

	''' <summary>Gets a custom auto-complete source for the text box portion of the combo box.</summary>
	''' <value>A <see cref="AutoCompleteStringCollection">AutoCompleteStringCollection</see> that
	''' contains custom auto-complete values for the text box portion of the combo box.</value>
	<EditorBrowsable(EditorBrowsableState.Never)> _
	<Browsable(False)> _
	Public Shadows ReadOnly Property AutoCompleteCustomSource() As System.Windows.Forms.AutoCompleteStringCollection
		Get
			Return MyBase.AutoCompleteCustomSource
		End Get
	End Property

	''' <summary>Gets the auto-complete mode used by the text box portion of the combo box.</summary>
	''' <value>One of the <see
	''' cref="AutoCompleteMode">AutoCompleteMode</see> values. The default is <see
	''' cref="AutoCompleteMode.None">AutoCompleteMode.None</see>.</value>
	<EditorBrowsable(EditorBrowsableState.Never)> _
	<Browsable(False)> _
	Public Shadows ReadOnly Property AutoCompleteMode() As System.Windows.Forms.AutoCompleteMode
		Get
			Return MyBase.AutoCompleteMode
		End Get
	End Property

	''' <summary>Gets a value specifying the source of complete strings used for auto-completion.</summary>
	''' <value>One of the <see
	''' cref="AutoCompleteSource">AutoCompleteSource</see> values. The default
	''' is <see cref="AutoCompleteSource.None">AutoCompleteSource.None</see>.</value>
	<EditorBrowsable(EditorBrowsableState.Never)> _
	<Browsable(False)> _
	Public Shadows ReadOnly Property AutoCompleteSource() As System.Windows.Forms.AutoCompleteSource
		Get
			Return MyBase.AutoCompleteSource
		End Get
	End Property

	''' <summary>Gets the collection of data-binding instances for this <see
	''' cref="StateComboBox">StateComboBox</see>.</summary>
	''' <value>The <see cref="ControlBindingsCollection">ControlBindingsCollection</see>
	''' for this <see cref="StateComboBox">StateComboBox</see>.</value>
	<EditorBrowsable(EditorBrowsableState.Never)> _
	<Browsable(False)> _
	Public Shadows ReadOnly Property DataBindings() As System.Windows.Forms.ControlBindingsCollection
		Get
			Return MyBase.DataBindings
		End Get
	End Property

	''' <summary>Gets the data source for this combo box.</summary>
	<EditorBrowsable(EditorBrowsableState.Never)> _
	<Browsable(False)> _
	Public Shadows ReadOnly Property DataSource() As Object
		Get
			' Shadows only hides the base setter when the control is used through this type.
			' Code holding a ComboBox reference can still assign a DataSource.
			Return MyBase.DataSource
		End Get
	End Property

	''' <summary>Gets the value of the member property specified by the <see
	''' cref="ValueMember">ValueMember</see> property.</summary>
	<EditorBrowsable(EditorBrowsableState.Never)> _
	<Browsable(False)> _
	Public Shadows ReadOnly Property SelectedValue() As Object
		Get
			Return MyBase.SelectedValue
		End Get
	End Property

	''' <summary>Gets the property to use as the actual value for the items in the combo box.</summary>
	<EditorBrowsable(EditorBrowsableState.Never)> _
	<Browsable(False)> _
	Public Shadows ReadOnly Property ValueMember() As String
		Get
			Return MyBase.ValueMember
		End Get
	End Property

	''' <summary>Gets the property to display for the items in the combo box.</summary>
	''' <value>The name of the property to display.</value>
	<EditorBrowsable(EditorBrowsableState.Never)> _
	<Browsable(False)> _
	Public Shadows Readonly Property DisplayMember() As String
		Get
			Return MyBase.DisplayMember
		End Get
	End Property

	''' <summary>Gets the format information used for describing how values are displayed.</summary>
	''' <value>An <see cref="IFormatProvider">IFormatProvider</see> interface for
	''' custom formatting.</value>
	<EditorBrowsable(EditorBrowsableState.Never)> _
	<Browsable(False)> _
	Public Shadows ReadOnly Property FormatInfo() As IFormatProvider
		Get
			Return MyBase.FormatInfo
		End Get
	End Property

	''' <summary>Gets the character string used for describing how values are displayed.</summary>
	''' <value>The format string for custom formatting.</value>
	<EditorBrowsable(EditorBrowsableState.Never)> _
	<Browsable(False)> _
	Public Shadows ReadOnly Property FormatString() As String
		Get
			Return MyBase.FormatString
		End Get
	End Property

	''' <summary>Gets a value that determines whether the values specified in the <see
	''' cref="DisplayMember" /> property should be formatted before they are displayed.</summary>
	<EditorBrowsable(EditorBrowsableState.Never)> _
	<Browsable(False)> _
	Public Shadows ReadOnly Property FormattingEnabled() As Boolean
		Get
			Return MyBase.FormattingEnabled
		End Get
	End Property

	''' <summary>Gets the currently selected item in the combo box.</summary>
	<EditorBrowsable(EditorBrowsableState.Never)> _
	<Browsable(False)> _
	Public Shadows ReadOnly Property SelectedItem() As Object
		Get
			Return MyBase.SelectedItem
		End Get
	End Property

#End Region

	''' <summary>Gets the drawing mode of the combo box.</summary>
	<Browsable(False)> _
	<EditorBrowsable(EditorBrowsableState.Never)> _
	Protected Shadows ReadOnly Property DrawMode() As System.Windows.Forms.DrawMode
		Get
			' Exposed read-only here, but settable through a ComboBox reference. Any mode
			' other than an owner-drawn one would bypass OnDrawItem.
			Return MyBase.DrawMode
		End Get
	End Property


#Region " UnknownStateCaption "

	''' <summary>Gets or sets the text to display for the Unknown state.</summary>
	''' <value>
	''' The caption to display as the unknown state when an item is not selected.
	''' </value>
	''' <remarks>
	''' <para>
	''' When <see cref="UnknownStateCaption">UnknownStateCaption</see> is set to an empty
	''' string the default caption is used.
	''' </para>
	''' </remarks>
	Public Property UnknownStateCaption() As String
		Get
			' Null and empty both fall back to the default caption, so the getter never
			' returns an empty caption.
			If String.IsNullOrEmpty(m_UnknownStateCaption) Then
				Return DefaultUnknownStateCaption
			Else
				Return m_UnknownStateCaption
			End If
		End Get
		Set(ByVal value As String)
			' The comparison is against the effective caption, not the stored field. Setting
			' the default text while no caption is stored exits without storing it or raising
			' an event.
			If value = UnknownStateCaption Then Exit Property
			m_UnknownStateCaption = value
			OnUnknownStateCaptionChanged(EventArgs.Empty)
		End Set
	End Property
	Private m_UnknownStateCaption As String

	''' <summary>Gets the default text to display for the Unknown state.</summary>
	''' <value>
	''' The default caption to display as the unknown state when an item is not selected and
	''' the <see cref="UnknownStateCaption">UnknownStateCaption</see> is not set.
	''' </value>
	Protected Overridable ReadOnly Property DefaultUnknownStateCaption() As String
		Get
			' Derived controls can override this to supply a different default caption.
			Return My.Resources.SelectText
		End Get
	End Property

	''' <summary>Occurs when the <see cref="UnknownStateCaption" /> property value is changed.</summary>
	Public Event UnknownStateCaptionChanged As EventHandler

#End Region


	''' <summary>Provides a collection of states.</summary>
	<Diagnostics.CodeAnalysis.SuppressMessage( _
		"Microsoft.Design", _
		"CA1034:NestedTypesShouldNotBeVisible", _
		Justification:="Modeled after other controls that have nested collections." _
		)> _
	Public Class StateCollection
		Inherits System.Collections.ObjectModel.ReadOnlyCollection(Of State)


		''' <summary>Initializes a new instance of <see
		''' cref="StateComboBox.StateCollection">StateComboBox.StateCollection</see> class.</summary>
		''' <remarks>This is the default constructor.</remarks>
		Friend Sub New()

			' The wrapped list is reachable through the protected Items property. The
			' constructor can fill it while outside callers only get read access.
			MyBase.New(New List(Of State))

			' Empty is added first, so it sits at index 0 and is shown with the caption. The
			' collection holds 52 entries in all: Empty plus 51 named entries, indices 0 to
			' 51.
			Items.Add(New State(StateName.Unknown))
			Items.Add(New State(StateName.Alabama))
			Items.Add(New State(StateName.Alaska))
			Items.Add(New State(StateName.Arizona))
			Items.Add(New State(StateName.Arkansas))
			Items.Add(New State(StateName.California))
			Items.Add(New State(StateName.Colorado))
			Items.Add(New State(StateName.Connecticut))
			Items.Add(New State(StateName.Delaware))
			Items.Add(New State(StateName.DistrictOfColumbia))
			Items.Add(New State(StateName.Florida))
			Items.Add(New State(StateName.Georgia))
			Items.Add(New State(StateName.Hawaii))
			Items.Add(New State(StateName.Idaho))
			Items.Add(New State(StateName.Illinois))
			Items.Add(New State(StateName.Indiana))
			Items.Add(New State(StateName.Iowa))
			Items.Add(New State(StateName.Kansas))
			Items.Add(New State(StateName.Kentucky))
			Items.Add(New State(StateName.Louisiana))
			Items.Add(New State(StateName.Maine))
			Items.Add(New State(StateName.Maryland))
			Items.Add(New State(StateName.Massachusetts))
			Items.Add(New State(StateName.Michigan))
			Items.Add(New State(StateName.Minnesota))
			Items.Add(New State(StateName.Mississippi))
			Items.Add(New State(StateName.Missouri))
			Items.Add(New State(StateName.Montana))
			Items.Add(New State(StateName.Nebraska))
			Items.Add(New State(StateName.Nevada))
			Items.Add(New State(StateName.NewHampshire))
			Items.Add(New State(StateName.NewJersey))
			Items.Add(New State(StateName.NewMexico))
			Items.Add(New State(StateName.NewYork))
			Items.Add(New State(StateName.NorthCarolina))
			Items.Add(New State(StateName.NorthDakota))
			Items.Add(New State(StateName.Ohio))
			Items.Add(New State(StateName.Oklahoma))
			Items.Add(New State(StateName.Oregon))
			Items.Add(New State(StateName.Pennsylvania))
			Items.Add(New State(StateName.RhodeIsland))
			Items.Add(New State(StateName.SouthCarolina))
			Items.Add(New State(StateName.SouthDakota))
			Items.Add(New State(StateName.Tennessee))
			Items.Add(New State(StateName.Texas))
			Items.Add(New State(StateName.Utah))
			Items.Add(New State(StateName.Vermont))
			Items.Add(New State(StateName.Virginia))
			Items.Add(New State(StateName.Washington))
			Items.Add(New State(StateName.WestVirginia))
			Items.Add(New State(StateName.Wisconsin))
			Items.Add(New State(StateName.Wyoming))

		End Sub

	End Class

End Class
