' Lists US states with DC, then Canadian provinces and territories, numbered implicitly upward
' from zero in declaration order.
Imports System.ComponentModel
Imports System.Diagnostics.CodeAnalysis

Namespace RALVELIX.Data
	<EditorBrowsable(EditorBrowsableState.Never)> _
	Public Enum StateName
		''' <summary>
		''' Unknown is 0, so an unset StateName defaults to it.
		''' </summary>
		Unknown

		#Region " US States "
		''' <summary>
		''' Alabama is 1 and Wyoming 51; inserting a member shifts every later value.
		''' </summary>
		Alabama
		Alaska
		Arizona
		Arkansas
		California
		Colorado
		Connecticut
		Delaware
		DistrictOfColumbia
		Florida
		Georgia
		Hawaii
		Idaho
		Illinois
		Indiana
		Iowa
		Kansas
		Kentucky
		Louisiana
		Maine
		Maryland
		Massachusetts
		Michigan
		Minnesota
		Mississippi
		Missouri
		Montana
		Nebraska
		Nevada
		NewHampshire
		NewJersey
		<SuppressMessage("Microsoft.Naming", "CA1704:IdentifiersShouldBeSpelledCorrectly", MessageId:="Mexico", Justification:="Correct spelling.")> _
		NewMexico
		NewYork
		NorthCarolina
		NorthDakota
		Ohio
		Oklahoma
		Oregon
		Pennsylvania
		RhodeIsland
		SouthCarolina
		SouthDakota
		Tennessee
		Texas
		Utah
		Vermont
		Virginia
		Washington
		WestVirginia
		Wisconsin
		Wyoming
		#End Region

		#Region " Canadian Territories "
		''' <summary>
		''' Values continue from Wyoming, so Alberta is 52 and Yukon 64.
		''' </summary>
		Alberta
		BritishColumbia
		Manitoba
		NewBrunswick
		Newfoundland
		NorthwestTerritories
		NovaScotia
		Nunavut
		Ontario
		PrinceEdwardIsland
		Quebec
		Saskatchewan
		Yukon
		#End Region
	End Enum
End Namespace
