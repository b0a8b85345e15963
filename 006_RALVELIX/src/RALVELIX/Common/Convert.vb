Namespace RALVELIX.Common
    ''' <summary>
    ''' Control characters that card and barcode readers send around their data.
    ''' </summary>
    Public NotInheritable Class Convert

        ''' <summary>Start of text (ASCII 2).</summary>
        Public Const StxAsChar As Char = ChrW(2)

        ''' <summary>End of text (ASCII 3).</summary>
        Public Const EtxAsChar As Char = ChrW(3)

        Private Sub New()
        End Sub

    End Class
End Namespace
