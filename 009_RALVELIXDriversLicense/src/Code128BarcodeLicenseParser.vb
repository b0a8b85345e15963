''' <summary>
''' Parses a Code 128 read of a licence's one-dimensional barcode, which carries the data of the
''' magnetic stripe's track 2 without its sentinels: issuer number, licence number, '=', expiry
''' YYMM and birth YYYYMMDD. It holds no name, address or physical description.
''' </summary>
<Serializable()> _
Friend Class Code128BarcodeLicenseParser
	Inherits MagneticStripeLicenseParser

	Protected Overrides Sub Parse(ByVal rawRead As String)
		' The track 2 start and end sentinels are put back so the stripe's track 2 rules apply.
		MyBase.Parse(";" & rawRead & "?")
	End Sub

End Class
