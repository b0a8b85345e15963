' Holds two more option bits beyond the 32 in ConfigurationOptions2.
Imports System.Diagnostics.CodeAnalysis
<Flags()> _
Public Enum ConfigurationOptions3
	<SuppressMessage("Microsoft.Naming", "CA1704:IdentifiersShouldBeSpelledCorrectly", MessageId:="ARs", Justification:="Used to maintain compatiability.")> _
	ConnectHQForCustomerOpenARs = 1 << 0
	AutomaticallyCloseChangeScreen = 1 << 1
	''' <summary>
	''' Last is 3, which is both defined bits set together.
	''' </summary>
	Last = 3
End Enum
