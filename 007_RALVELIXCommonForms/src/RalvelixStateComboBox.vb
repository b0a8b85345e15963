''' <summary>
''' Combo box that offers Canadian province and US state entries as both its drop-down items and its
''' autocomplete suggestions, taking every string from the project's resources. Three properties,
''' IncludeCanadianProvinces, IncludeUsStates and StateFormat, hold the shared state. Each setter
''' stores its field, rebuilds both lists through UpdateStateLists, and then raises its matching
''' changed event. UpdateStateLists clears Items and AutoCompleteCustomSource and refills them with
''' either full names or codes, provinces before states, so after each rebuild the two collections
''' hold the same strings in the same order. The constructor fixes the autocomplete mode and source
''' and the starting field values, then builds the lists once.
''' </summary>
Public Class RalvelixStateComboBox


#Region " Constructor "

	''' <summary>
	''' Writes the fields directly instead of going through the properties, so construction raises
	''' no changed events and rebuilds the lists only once, at the end. m_IncludeCanadianProvinces
	''' is never assigned here and keeps its Boolean default of False.
	''' </summary>
	Public Sub New()
		InitializeComponent()
		' These two values must match the DefaultValue attributes on the shadowed AutoCompleteMode
		' and AutoCompleteSource properties below. If they drift apart, the Windows Forms designer
		' skips serializing a value it wrongly takes for the default.
		MyBase.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
		' CustomSource makes the control suggest from AutoCompleteCustomSource, which
		' UpdateStateLists fills. With any other source that filled collection would not be
		' consulted.
		MyBase.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource

		' Starting state is US states on, Canadian provinces off and full names, so the first
		' rebuild yields the 51 US names and nothing else.
		m_IncludeUsStates = True
		m_StateFormat = StateDisplayMode.Long

		' Must come after the fields are set, because UpdateStateLists reads them through the
		' property getters. Since the method is Overridable, a derived override runs here, before
		' the derived class's own constructor body has executed.
		UpdateStateLists()
	End Sub

#End Region

#Region " Events "

	''' <summary>
	''' Each event is raised only after its setter has stored the new value and rebuilt the lists,
	''' so handlers see the new Items. Assigning a property its current value raises nothing.
	''' </summary>
	Public Event IncludeCanadianProvincesChanged As EventHandler
	Public Event IncludeUsStatesChanged As EventHandler
	Public Event StateFormatChanged As EventHandler

    ''' <summary>
    ''' Replaces a null argument with EventArgs.Empty so handlers never receive Nothing. Derived
    ''' classes can override this to act before subscribers are notified; an override that does not
    ''' call the base method suppresses the event.
    ''' </summary>
    Protected Overridable Sub OnIncludeCanadianProvincesChanged(ByVal e As EventArgs)
        If e Is Nothing Then
            e = EventArgs.Empty
        End If
        RaiseEvent IncludeCanadianProvincesChanged(Me, e)
    End Sub

	''' <summary>
	''' Same null guard and override rule as OnIncludeCanadianProvincesChanged; called only from the
	''' IncludeUsStates setter.
	''' </summary>
	Protected Overridable Sub OnIncludeUsStatesChanged(ByVal e As EventArgs)
        If e Is Nothing Then
            e = EventArgs.Empty
        End If
        RaiseEvent IncludeUsStatesChanged(Me, e)
    End Sub

	''' <summary>
	''' Same null guard and override rule; called only from the StateFormat setter after the format
	''' switch has rebuilt both lists.
	''' </summary>
	Protected Overridable Sub OnStateFormatChanged(ByVal e As EventArgs)
        If e Is Nothing Then
            e = EventArgs.Empty
        End If
        RaiseEvent StateFormatChanged(Me, e)
    End Sub

#End Region

#Region " Autocomplete "

	''' <summary>
	''' Appends the 13 province codes to the autocomplete source without clearing it, so it relies
	''' on the Clear in UpdateStateLists. A second call without a clear duplicates every suggestion.
	''' The order matches AddCanadianProvinceCodesToItems, which keeps suggestions and items
	''' aligned.
	''' </summary>
	Private Sub AddCanadianProvinceCodesToAutoComplete()
		AutoCompleteCustomSource.Add(My.Resources.CanadaProvinceCode_Alberta)
		AutoCompleteCustomSource.Add(My.Resources.CanadaProvinceCode_BritishColumbia)
		AutoCompleteCustomSource.Add(My.Resources.CanadaProvinceCode_Manitoba)
		AutoCompleteCustomSource.Add(My.Resources.CanadaProvinceCode_NewBrunswick)
		AutoCompleteCustomSource.Add(My.Resources.CanadaProvinceCode_Newfoundland)
		AutoCompleteCustomSource.Add(My.Resources.CanadaProvinceCode_NorthwestTerritories)
		AutoCompleteCustomSource.Add(My.Resources.CanadaProvinceCode_NovaScotia)
		AutoCompleteCustomSource.Add(My.Resources.CanadaProvinceCode_Nunavut)
		AutoCompleteCustomSource.Add(My.Resources.CanadaProvinceCode_Ontario)
		AutoCompleteCustomSource.Add(My.Resources.CanadaProvinceCode_PrinceEdwardIsland)
		AutoCompleteCustomSource.Add(My.Resources.CanadaProvinceCode_Quebec)
		AutoCompleteCustomSource.Add(My.Resources.CanadaProvinceCode_Saskatchewan)
		AutoCompleteCustomSource.Add(My.Resources.CanadaProvinceCode_Yukon)
	End Sub

	''' <summary>
	''' Full-name counterpart of the province codes: the same 13 entries in the same order.
	''' UpdateStateLists uses it only when StateFormat is Long.
	''' </summary>
	Private Sub AddCanadianProvinceNamesToAutoComplete()
		AutoCompleteCustomSource.Add(My.Resources.CanadaProvinceName_Alberta)
		AutoCompleteCustomSource.Add(My.Resources.CanadaProvinceName_BritishColumbia)
		AutoCompleteCustomSource.Add(My.Resources.CanadaProvinceName_Manitoba)
		AutoCompleteCustomSource.Add(My.Resources.CanadaProvinceName_NewBrunswick)
		AutoCompleteCustomSource.Add(My.Resources.CanadaProvinceName_Newfoundland)
		AutoCompleteCustomSource.Add(My.Resources.CanadaProvinceName_NorthwestTerritories)
		AutoCompleteCustomSource.Add(My.Resources.CanadaProvinceName_NovaScotia)
		AutoCompleteCustomSource.Add(My.Resources.CanadaProvinceName_Nunavut)
		AutoCompleteCustomSource.Add(My.Resources.CanadaProvinceName_Ontario)
		AutoCompleteCustomSource.Add(My.Resources.CanadaProvinceName_PrinceEdwardIsland)
		AutoCompleteCustomSource.Add(My.Resources.CanadaProvinceName_Quebec)
		AutoCompleteCustomSource.Add(My.Resources.CanadaProvinceName_Saskatchewan)
		AutoCompleteCustomSource.Add(My.Resources.CanadaProvinceName_Yukon)
	End Sub

	''' <summary>
	''' Appends 51 US codes, the 50 states plus the District of Columbia, to the autocomplete
	''' source. Like every Add method here it never clears first, so the caller must.
	''' </summary>
	Private Sub AddUsStateCodesToAutoComplete()
		AutoCompleteCustomSource.Add(My.Resources.UsStateCode_Alabama)
		AutoCompleteCustomSource.Add(My.Resources.UsStateCode_Alaska)
		AutoCompleteCustomSource.Add(My.Resources.UsStateCode_Arizona)
		AutoCompleteCustomSource.Add(My.Resources.UsStateCode_Arkansas)
		AutoCompleteCustomSource.Add(My.Resources.UsStateCode_California)
		AutoCompleteCustomSource.Add(My.Resources.UsStateCode_Colorado)
		AutoCompleteCustomSource.Add(My.Resources.UsStateCode_Connecticut)
		AutoCompleteCustomSource.Add(My.Resources.UsStateCode_Delaware)
		AutoCompleteCustomSource.Add(My.Resources.UsStateCode_DistrictOfColumbia)
		AutoCompleteCustomSource.Add(My.Resources.UsStateCode_Florida)
		AutoCompleteCustomSource.Add(My.Resources.UsStateCode_Georgia)
		AutoCompleteCustomSource.Add(My.Resources.UsStateCode_Hawaii)
		AutoCompleteCustomSource.Add(My.Resources.UsStateCode_Idaho)
		AutoCompleteCustomSource.Add(My.Resources.UsStateCode_Illinois)
		AutoCompleteCustomSource.Add(My.Resources.UsStateCode_Indiana)
		AutoCompleteCustomSource.Add(My.Resources.UsStateCode_Iowa)
		AutoCompleteCustomSource.Add(My.Resources.UsStateCode_Kansas)
		AutoCompleteCustomSource.Add(My.Resources.UsStateCode_Kentucky)
		AutoCompleteCustomSource.Add(My.Resources.UsStateCode_Louisiana)
		AutoCompleteCustomSource.Add(My.Resources.UsStateCode_Maine)
		AutoCompleteCustomSource.Add(My.Resources.UsStateCode_Maryland)
		AutoCompleteCustomSource.Add(My.Resources.UsStateCode_Massachusetts)
		AutoCompleteCustomSource.Add(My.Resources.UsStateCode_Michigan)
		AutoCompleteCustomSource.Add(My.Resources.UsStateCode_Minnesota)
		AutoCompleteCustomSource.Add(My.Resources.UsStateCode_Mississippi)
		AutoCompleteCustomSource.Add(My.Resources.UsStateCode_Missouri)
		AutoCompleteCustomSource.Add(My.Resources.UsStateCode_Montana)
		AutoCompleteCustomSource.Add(My.Resources.UsStateCode_Nebraska)
		AutoCompleteCustomSource.Add(My.Resources.UsStateCode_Nevada)
		AutoCompleteCustomSource.Add(My.Resources.UsStateCode_NewHampshire)
		AutoCompleteCustomSource.Add(My.Resources.UsStateCode_NewJersey)
		AutoCompleteCustomSource.Add(My.Resources.UsStateCode_NewMexico)
		AutoCompleteCustomSource.Add(My.Resources.UsStateCode_NewYork)
		AutoCompleteCustomSource.Add(My.Resources.UsStateCode_NorthCarolina)
		AutoCompleteCustomSource.Add(My.Resources.UsStateCode_NorthDakota)
		AutoCompleteCustomSource.Add(My.Resources.UsStateCode_Ohio)
		AutoCompleteCustomSource.Add(My.Resources.UsStateCode_Oklahoma)
		AutoCompleteCustomSource.Add(My.Resources.UsStateCode_Oregon)
		AutoCompleteCustomSource.Add(My.Resources.UsStateCode_Pennsylvania)
		AutoCompleteCustomSource.Add(My.Resources.UsStateCode_RhodeIsland)
		AutoCompleteCustomSource.Add(My.Resources.UsStateCode_SouthCarolina)
		AutoCompleteCustomSource.Add(My.Resources.UsStateCode_SouthDakota)
		AutoCompleteCustomSource.Add(My.Resources.UsStateCode_Tennessee)
		AutoCompleteCustomSource.Add(My.Resources.UsStateCode_Texas)
		AutoCompleteCustomSource.Add(My.Resources.UsStateCode_Utah)
		AutoCompleteCustomSource.Add(My.Resources.UsStateCode_Vermont)
		AutoCompleteCustomSource.Add(My.Resources.UsStateCode_Virginia)
		AutoCompleteCustomSource.Add(My.Resources.UsStateCode_Washington)
		AutoCompleteCustomSource.Add(My.Resources.UsStateCode_WestVirginia)
		AutoCompleteCustomSource.Add(My.Resources.UsStateCode_Wisconsin)
		AutoCompleteCustomSource.Add(My.Resources.UsStateCode_Wyoming)
	End Sub

	''' <summary>
	''' Full-name version of the US list, with the same 51 entries in the same order as the codes.
	''' UpdateStateLists chooses it when StateFormat is Long.
	''' </summary>
	Private Sub AddUsStateNamesToAutoComplete()
		AutoCompleteCustomSource.Add(My.Resources.UsStateName_Alabama)
		AutoCompleteCustomSource.Add(My.Resources.UsStateName_Alaska)
		AutoCompleteCustomSource.Add(My.Resources.UsStateName_Arizona)
		AutoCompleteCustomSource.Add(My.Resources.UsStateName_Arkansas)
		AutoCompleteCustomSource.Add(My.Resources.UsStateName_California)
		AutoCompleteCustomSource.Add(My.Resources.UsStateName_Colorado)
		AutoCompleteCustomSource.Add(My.Resources.UsStateName_Connecticut)
		AutoCompleteCustomSource.Add(My.Resources.UsStateName_Delaware)
		AutoCompleteCustomSource.Add(My.Resources.UsStateName_DistrictOfColumbia)
		AutoCompleteCustomSource.Add(My.Resources.UsStateName_Florida)
		AutoCompleteCustomSource.Add(My.Resources.UsStateName_Georgia)
		AutoCompleteCustomSource.Add(My.Resources.UsStateName_Hawaii)
		AutoCompleteCustomSource.Add(My.Resources.UsStateName_Idaho)
		AutoCompleteCustomSource.Add(My.Resources.UsStateName_Illinois)
		AutoCompleteCustomSource.Add(My.Resources.UsStateName_Indiana)
		AutoCompleteCustomSource.Add(My.Resources.UsStateName_Iowa)
		AutoCompleteCustomSource.Add(My.Resources.UsStateName_Kansas)
		AutoCompleteCustomSource.Add(My.Resources.UsStateName_Kentucky)
		AutoCompleteCustomSource.Add(My.Resources.UsStateName_Louisiana)
		AutoCompleteCustomSource.Add(My.Resources.UsStateName_Maine)
		AutoCompleteCustomSource.Add(My.Resources.UsStateName_Maryland)
		AutoCompleteCustomSource.Add(My.Resources.UsStateName_Massachusetts)
		AutoCompleteCustomSource.Add(My.Resources.UsStateName_Michigan)
		AutoCompleteCustomSource.Add(My.Resources.UsStateName_Minnesota)
		AutoCompleteCustomSource.Add(My.Resources.UsStateName_Mississippi)
		AutoCompleteCustomSource.Add(My.Resources.UsStateName_Missouri)
		AutoCompleteCustomSource.Add(My.Resources.UsStateName_Montana)
		AutoCompleteCustomSource.Add(My.Resources.UsStateName_Nebraska)
		AutoCompleteCustomSource.Add(My.Resources.UsStateName_Nevada)
		AutoCompleteCustomSource.Add(My.Resources.UsStateName_NewHampshire)
		AutoCompleteCustomSource.Add(My.Resources.UsStateName_NewJersey)
		AutoCompleteCustomSource.Add(My.Resources.UsStateName_NewMexico)
		AutoCompleteCustomSource.Add(My.Resources.UsStateName_NewYork)
		AutoCompleteCustomSource.Add(My.Resources.UsStateName_NorthCarolina)
		AutoCompleteCustomSource.Add(My.Resources.UsStateName_NorthDakota)
		AutoCompleteCustomSource.Add(My.Resources.UsStateName_Ohio)
		AutoCompleteCustomSource.Add(My.Resources.UsStateName_Oklahoma)
		AutoCompleteCustomSource.Add(My.Resources.UsStateName_Oregon)
		AutoCompleteCustomSource.Add(My.Resources.UsStateName_Pennsylvania)
		AutoCompleteCustomSource.Add(My.Resources.UsStateName_RhodeIsland)
		AutoCompleteCustomSource.Add(My.Resources.UsStateName_SouthCarolina)
		AutoCompleteCustomSource.Add(My.Resources.UsStateName_SouthDakota)
		AutoCompleteCustomSource.Add(My.Resources.UsStateName_Tennessee)
		AutoCompleteCustomSource.Add(My.Resources.UsStateName_Texas)
		AutoCompleteCustomSource.Add(My.Resources.UsStateName_Utah)
		AutoCompleteCustomSource.Add(My.Resources.UsStateName_Vermont)
		AutoCompleteCustomSource.Add(My.Resources.UsStateName_Virginia)
		AutoCompleteCustomSource.Add(My.Resources.UsStateName_Washington)
		AutoCompleteCustomSource.Add(My.Resources.UsStateName_WestVirginia)
		AutoCompleteCustomSource.Add(My.Resources.UsStateName_Wisconsin)
		AutoCompleteCustomSource.Add(My.Resources.UsStateName_Wyoming)
	End Sub

#End Region

#Region " Items "

	''' <summary>
	''' Item-list twin of AddCanadianProvinceCodesToAutoComplete. Each of the four Items methods
	''' must list exactly the same resources in the same order as its autocomplete twin, or the
	''' drop-down and the suggestions will disagree.
	''' </summary>
	Private Sub AddCanadianProvinceCodesToItems()
		Items.Add(My.Resources.CanadaProvinceCode_Alberta)
		Items.Add(My.Resources.CanadaProvinceCode_BritishColumbia)
		Items.Add(My.Resources.CanadaProvinceCode_Manitoba)
		Items.Add(My.Resources.CanadaProvinceCode_NewBrunswick)
		Items.Add(My.Resources.CanadaProvinceCode_Newfoundland)
		Items.Add(My.Resources.CanadaProvinceCode_NorthwestTerritories)
		Items.Add(My.Resources.CanadaProvinceCode_NovaScotia)
		Items.Add(My.Resources.CanadaProvinceCode_Nunavut)
		Items.Add(My.Resources.CanadaProvinceCode_Ontario)
		Items.Add(My.Resources.CanadaProvinceCode_PrinceEdwardIsland)
		Items.Add(My.Resources.CanadaProvinceCode_Quebec)
		Items.Add(My.Resources.CanadaProvinceCode_Saskatchewan)
		Items.Add(My.Resources.CanadaProvinceCode_Yukon)
	End Sub

	''' <summary>
	''' Adds the 13 province names as drop-down items. Items.Add appends at the end unless the
	''' inherited Sorted property is on, in which case the combo box places them in sorted order.
	''' </summary>
	Private Sub AddCanadianProvinceNamesToItems()
		Items.Add(My.Resources.CanadaProvinceName_Alberta)
		Items.Add(My.Resources.CanadaProvinceName_BritishColumbia)
		Items.Add(My.Resources.CanadaProvinceName_Manitoba)
		Items.Add(My.Resources.CanadaProvinceName_NewBrunswick)
		Items.Add(My.Resources.CanadaProvinceName_Newfoundland)
		Items.Add(My.Resources.CanadaProvinceName_NorthwestTerritories)
		Items.Add(My.Resources.CanadaProvinceName_NovaScotia)
		Items.Add(My.Resources.CanadaProvinceName_Nunavut)
        Items.Add(My.Resources.CanadaProvinceName_Ontario)
		Items.Add(My.Resources.CanadaProvinceName_PrinceEdwardIsland)
		Items.Add(My.Resources.CanadaProvinceName_Quebec)
		Items.Add(My.Resources.CanadaProvinceName_Saskatchewan)
		Items.Add(My.Resources.CanadaProvinceName_Yukon)
	End Sub

	''' <summary>
	''' Adds the 51 US codes as items. They land after any provinces already added, because
	''' UpdateStateLists calls the Canadian methods first.
	''' </summary>
	Private Sub AddUsStateCodesToItems()
		Items.Add(My.Resources.UsStateCode_Alabama)
		Items.Add(My.Resources.UsStateCode_Alaska)
		Items.Add(My.Resources.UsStateCode_Arizona)
		Items.Add(My.Resources.UsStateCode_Arkansas)
		Items.Add(My.Resources.UsStateCode_California)
		Items.Add(My.Resources.UsStateCode_Colorado)
		Items.Add(My.Resources.UsStateCode_Connecticut)
		Items.Add(My.Resources.UsStateCode_Delaware)
		Items.Add(My.Resources.UsStateCode_DistrictOfColumbia)
		Items.Add(My.Resources.UsStateCode_Florida)
		Items.Add(My.Resources.UsStateCode_Georgia)
		Items.Add(My.Resources.UsStateCode_Hawaii)
		Items.Add(My.Resources.UsStateCode_Idaho)
		Items.Add(My.Resources.UsStateCode_Illinois)
		Items.Add(My.Resources.UsStateCode_Indiana)
		Items.Add(My.Resources.UsStateCode_Iowa)
		Items.Add(My.Resources.UsStateCode_Kansas)
		Items.Add(My.Resources.UsStateCode_Kentucky)
		Items.Add(My.Resources.UsStateCode_Louisiana)
		Items.Add(My.Resources.UsStateCode_Maine)
		Items.Add(My.Resources.UsStateCode_Maryland)
		Items.Add(My.Resources.UsStateCode_Massachusetts)
		Items.Add(My.Resources.UsStateCode_Michigan)
		Items.Add(My.Resources.UsStateCode_Minnesota)
		Items.Add(My.Resources.UsStateCode_Mississippi)
		Items.Add(My.Resources.UsStateCode_Missouri)
		Items.Add(My.Resources.UsStateCode_Montana)
		Items.Add(My.Resources.UsStateCode_Nebraska)
		Items.Add(My.Resources.UsStateCode_Nevada)
		Items.Add(My.Resources.UsStateCode_NewHampshire)
		Items.Add(My.Resources.UsStateCode_NewJersey)
		Items.Add(My.Resources.UsStateCode_NewMexico)
		Items.Add(My.Resources.UsStateCode_NewYork)
		Items.Add(My.Resources.UsStateCode_NorthCarolina)
		Items.Add(My.Resources.UsStateCode_NorthDakota)
		Items.Add(My.Resources.UsStateCode_Ohio)
		Items.Add(My.Resources.UsStateCode_Oklahoma)
		Items.Add(My.Resources.UsStateCode_Oregon)
		Items.Add(My.Resources.UsStateCode_Pennsylvania)
		Items.Add(My.Resources.UsStateCode_RhodeIsland)
		Items.Add(My.Resources.UsStateCode_SouthCarolina)
		Items.Add(My.Resources.UsStateCode_SouthDakota)
		Items.Add(My.Resources.UsStateCode_Tennessee)
		Items.Add(My.Resources.UsStateCode_Texas)
		Items.Add(My.Resources.UsStateCode_Utah)
		Items.Add(My.Resources.UsStateCode_Vermont)
		Items.Add(My.Resources.UsStateCode_Virginia)
		Items.Add(My.Resources.UsStateCode_Washington)
		Items.Add(My.Resources.UsStateCode_WestVirginia)
		Items.Add(My.Resources.UsStateCode_Wisconsin)
		Items.Add(My.Resources.UsStateCode_Wyoming)
	End Sub

	''' <summary>
	''' Adds the 51 US full names as items. With provinces also included, the list ends up as 13
	''' province names followed by these 51, 64 items in total.
	''' </summary>
	Private Sub AddUsStateNamesToItems()
		Items.Add(My.Resources.UsStateName_Alabama)
		Items.Add(My.Resources.UsStateName_Alaska)
		Items.Add(My.Resources.UsStateName_Arizona)
		Items.Add(My.Resources.UsStateName_Arkansas)
		Items.Add(My.Resources.UsStateName_California)
		Items.Add(My.Resources.UsStateName_Colorado)
		Items.Add(My.Resources.UsStateName_Connecticut)
		Items.Add(My.Resources.UsStateName_Delaware)
		Items.Add(My.Resources.UsStateName_DistrictOfColumbia)
		Items.Add(My.Resources.UsStateName_Florida)
		Items.Add(My.Resources.UsStateName_Georgia)
		Items.Add(My.Resources.UsStateName_Hawaii)
		Items.Add(My.Resources.UsStateName_Idaho)
		Items.Add(My.Resources.UsStateName_Illinois)
		Items.Add(My.Resources.UsStateName_Indiana)
		Items.Add(My.Resources.UsStateName_Iowa)
		Items.Add(My.Resources.UsStateName_Kansas)
		Items.Add(My.Resources.UsStateName_Kentucky)
		Items.Add(My.Resources.UsStateName_Louisiana)
		Items.Add(My.Resources.UsStateName_Maine)
		Items.Add(My.Resources.UsStateName_Maryland)
		Items.Add(My.Resources.UsStateName_Massachusetts)
		Items.Add(My.Resources.UsStateName_Michigan)
		Items.Add(My.Resources.UsStateName_Minnesota)
		Items.Add(My.Resources.UsStateName_Mississippi)
		Items.Add(My.Resources.UsStateName_Missouri)
		Items.Add(My.Resources.UsStateName_Montana)
		Items.Add(My.Resources.UsStateName_Nebraska)
		Items.Add(My.Resources.UsStateName_Nevada)
		Items.Add(My.Resources.UsStateName_NewHampshire)
		Items.Add(My.Resources.UsStateName_NewJersey)
		Items.Add(My.Resources.UsStateName_NewMexico)
		Items.Add(My.Resources.UsStateName_NewYork)
		Items.Add(My.Resources.UsStateName_NorthCarolina)
		Items.Add(My.Resources.UsStateName_NorthDakota)
		Items.Add(My.Resources.UsStateName_Ohio)
		Items.Add(My.Resources.UsStateName_Oklahoma)
		Items.Add(My.Resources.UsStateName_Oregon)
		Items.Add(My.Resources.UsStateName_Pennsylvania)
		Items.Add(My.Resources.UsStateName_RhodeIsland)
		Items.Add(My.Resources.UsStateName_SouthCarolina)
		Items.Add(My.Resources.UsStateName_SouthDakota)
		Items.Add(My.Resources.UsStateName_Tennessee)
		Items.Add(My.Resources.UsStateName_Texas)
		Items.Add(My.Resources.UsStateName_Utah)
		Items.Add(My.Resources.UsStateName_Vermont)
		Items.Add(My.Resources.UsStateName_Virginia)
		Items.Add(My.Resources.UsStateName_Washington)
		Items.Add(My.Resources.UsStateName_WestVirginia)
		Items.Add(My.Resources.UsStateName_Wisconsin)
		Items.Add(My.Resources.UsStateName_Wyoming)
	End Sub

#End Region

#Region " Update State Lists "

	''' <summary>
	''' Rebuilds both collections from scratch using the three properties. With the defaults (US
	''' only, Long) the result is 51 names. Setting IncludeCanadianProvinces to True puts the 13
	''' province names first, for 64 in all. With both flags False, both lists end up empty.
	''' </summary>
	Protected Overridable Sub UpdateStateLists()
		' BeginUpdate holds off repainting while up to 64 items are added one by one; EndUpdate
		' below lets the control redraw once with the final list.
		BeginUpdate()
		' Both collections are cleared before refilling because the Add methods only append.
		' Without this, every property change would stack another copy of the entries.
		AutoCompleteCustomSource.Clear()
		Items.Clear()

		' Only Long selects full names; the Else branch serves every other StateDisplayMode value
		' and fills codes.
		If StateFormat = StateDisplayMode.Long Then
			' Provinces are added before states in both branches, so a combined list always reads
			' provinces first.
			If IncludeCanadianProvinces Then
				AddCanadianProvinceNamesToAutoComplete()
				AddCanadianProvinceNamesToItems()
			End If

			If IncludeUsStates Then
				AddUsStateNamesToAutoComplete()
				AddUsStateNamesToItems()
			End If
		Else
			If IncludeCanadianProvinces Then
				AddCanadianProvinceCodesToAutoComplete()
				AddCanadianProvinceCodesToItems()
			End If

			If IncludeUsStates Then
				AddUsStateCodesToAutoComplete()
				AddUsStateCodesToItems()
			End If
		End If
		EndUpdate()
	End Sub

#End Region

#Region " AutoComplete "

	''' <summary>
	''' Shadows the base property only to attach a DefaultValue that matches the constructor's
	''' SuggestAppend, so the designer treats that value as the default. Reads and writes pass
	''' straight through to the base control.
	''' </summary>
	<System.ComponentModel.DefaultValue(AutoCompleteMode.SuggestAppend)> _
	Public Shadows Property AutoCompleteMode() As AutoCompleteMode
		Get
			Return MyBase.AutoCompleteMode
		End Get

		Set(ByVal value As AutoCompleteMode)
			MyBase.AutoCompleteMode = value
		End Set
	End Property


	''' <summary>
	''' Same pass-through as AutoCompleteMode, with CustomSource as the designer default. If another
	''' source is set, AutoCompleteCustomSource is still refilled on every property change but goes
	''' unused.
	''' </summary>
	<System.ComponentModel.DefaultValue(AutoCompleteSource.CustomSource)> _
	Public Shadows Property AutoCompleteSource() As AutoCompleteSource
		Get
			Return MyBase.AutoCompleteSource
		End Get

		Set(ByVal value As AutoCompleteSource)
			MyBase.AutoCompleteSource = value
		End Set
	End Property

#End Region

#Region " IncludeCanadianProvinces "

	''' <summary>
	''' Backing field for IncludeCanadianProvinces. The constructor leaves it at False, which
	''' matches the DefaultValue attribute below.
	''' </summary>
	Private m_IncludeCanadianProvinces As Boolean

	<System.ComponentModel.DefaultValue(False)> _
	Public Property IncludeCanadianProvinces() As Boolean
		Get
			Return m_IncludeCanadianProvinces
		End Get

		Set(ByVal value As Boolean)
			' Equal-value guard: reassigning the current value skips both the rebuild and the
			' changed event.
			If value = IncludeCanadianProvinces Then
				Return
			End If

			' The field must be stored before UpdateStateLists runs, since that method reads the
			' property getter. Swapping these two lines would rebuild the lists with the old
			' value.
			m_IncludeCanadianProvinces = value
			UpdateStateLists()
			' Raised after the rebuild, so a handler reading Items already sees the new list.
			OnIncludeCanadianProvincesChanged(EventArgs.Empty)
		End Set
	End Property

#End Region

#Region " IncludeUsStates "

	''' <summary>
	''' Backing field for IncludeUsStates. The constructor sets it to True to match
	''' DefaultValue(True).
	''' </summary>
	Private m_IncludeUsStates As Boolean

	<System.ComponentModel.DefaultValue(True)> _
	Public Property IncludeUsStates() As Boolean
		Get
			Return m_IncludeUsStates
		End Get

		Set(ByVal value As Boolean)
			' Follows the same guard, store, rebuild and notify order as IncludeCanadianProvinces.
			' For example, turning this off while provinces are on and StateFormat is Long leaves
			' only the 13 province names.
			If value = IncludeUsStates Then
				Return
			End If

			m_IncludeUsStates = value
			UpdateStateLists()
			OnIncludeUsStatesChanged(EventArgs.Empty)
		End Set
	End Property

#End Region

#Region " StateFormat "

	''' <summary>
	''' Backing field for StateFormat. The constructor sets it to Long, matching
	''' DefaultValue(StateDisplayMode.Long).
	''' </summary>
	Private m_StateFormat As StateDisplayMode

	<System.ComponentModel.DefaultValue(StateDisplayMode.Long)> _
	Public Property StateFormat() As StateDisplayMode
		Get
			Return m_StateFormat
		End Get

		Set(ByVal value As StateDisplayMode)
			' A format change swaps every entry between name and code in one rebuild. With the
			' defaults, leaving Long replaces the 51 US names with the 51 US codes.
			If value = StateFormat Then
				Return
			End If

			m_StateFormat = value
			UpdateStateLists()
			' Raised last, once both collections reflect the new format.
			OnStateFormatChanged(EventArgs.Empty)
		End Set
	End Property

#End Region

End Class
