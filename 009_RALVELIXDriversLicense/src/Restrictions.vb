Imports System.Diagnostics.CodeAnalysis

''' <summary>
''' Represents the license restrictions.
''' </summary>
<Flags()>
Public Enum Restrictions

	''' <summary>
	''' There is no restrictions on the license.
	''' </summary>
	None = 0

	''' <summary>
	''' Represents a restriction on corrective lenses.
	''' </summary>
	CorrectiveLenses = 1

	''' <summary>
	''' Represents a restriction on mechanical devices.
	''' </summary>
	MechanicalDevices = CorrectiveLenses * 2

	''' <summary>
	''' Represents a restriction on prosthetic devices.
	''' </summary>
	ProstheticAid = MechanicalDevices * 2

	''' <summary>
	''' Represents a restriction on vehicles without automatic transmissions.
	''' </summary>
	AutomaticTransmission = ProstheticAid * 2

	''' <summary>
	''' Represents a restriction on vehicles without outside mirrors.
	''' </summary>
	OutsideMirror = AutomaticTransmission * 2

	''' <summary>
	''' Represents a restriction on vehicles limited to daylight only.
	''' </summary>
	LimitDaylightOnly = OutsideMirror * 2

	''' <summary>
	''' Represents a restriction on vehicles limited to daylight only.
	''' </summary>
	LimitEmployment = LimitDaylightOnly * 2

	''' <summary>
	''' Represents a restriction on vehicles limited to daylight only.
	''' </summary>
	LimitOther = LimitEmployment * 2

	''' <summary>
	''' Reserved.
	''' </summary>
	Other = LimitOther * 2

	''' <summary>
	''' Represents a license that is restricted to Interstate traffic only.
	''' </summary>
	<SuppressMessage("Microsoft.Naming", "CA1704:IdentifiersShouldBeSpelledCorrectly", MessageId:="Cdl", Justification:="Correct spelling.")> _
	CdlInterstateOnly = Other * 2

	''' <summary>
	''' Represents the restriction of vehicles other than those with air brakes.
	''' </summary>
	VehiclesWithoutAirbrakes = CdlInterstateOnly * 2

	''' <summary>
	''' Represents a restriction n all posted weight limit vehicles in excess of 26,000lbs.or Class A buses.
	''' </summary>
	ExceptClassABuss = VehiclesWithoutAirbrakes * 2

	''' <summary>
	''' Represents a restriction on all posted weight limit vehicles in excess of 26,000lbs. or Class A buses.
	''' </summary>
	ExceptClassAAndClassBBus = ExceptClassABuss * 2

	''' <summary>
	''' Represents a restriction n all posted weight limit vehicles in excess of 26,000lbs. or when towing a vehicle in excess of 10,000lbs.  (Not applicable to farm waiver.)
	''' </summary>
	ExceptTractorTrailer = ExceptClassAAndClassBBus * 2

	''' <summary>
	''' Farm Waiver.
	''' </summary>
	FarmWaiver = ExceptTractorTrailer * 2

End Enum
