''' <summary>
''' Made-up reads (no real person) in the layouts the parsers read: the three tracks of an AAMVA
''' magnetic stripe, an AAMVA PDF417 barcode, and a Code 128 barcode holding the track 2 data.
''' </summary>
Public Module Scans

    Public Function MagneticStripe(ByVal state As String, ByVal city As String, ByVal track2Digits As String) As String
        Dim track1 As String = "%" & state & city & "^DOE$JOHN$Q^123 MAIN ST$APT 4^?"
        Dim track2 As String = ";" & track2Digits & "=?"
        Dim track3 As String = "%! " & "95814".PadRight(11) & "C " & "B".PadRight(10) & "    " & "M" & "510" & "180" & "BRO" & "BLU" & "?"
        Return track1 & track2 & track3
    End Function

    ''' <summary>Issuer 636014, licence 1234567, expires 2028-08, born 1980-03-15.</summary>
    Public ReadOnly Property CaliforniaStripe As String
        Get
            Return MagneticStripe("CA", "ANYTOWN", "6360141234567=280819800315")
        End Get
    End Property

    Public ReadOnly Property Pdf417 As String
        Get
            Return "@" & vbLf & ChrW(30) & vbCr & "ANSI 636014040002DL00410270ZC03110008DL" &
                String.Join(vbLf,
                    "DAQD1234567", "DCSSAMPLE", "DACJANE", "DADMARIE", "DAG456 OAK AVE", "DAISACRAMENTO", "DAJCA",
                    "DAK958140000  ", "DBB07231985", "DBA07232029", "DBC2", "DAU165 cm", "DAX060", "DAYGRN", "DAZBLN", "DASBE") & vbCr
        End Get
    End Property

    Public Const Code128 As String = "6360141234567=280819800315"

End Module
