''' <summary>
''' How a license key is bound once it is activated.
''' </summary>
Public Enum LicensingMode
    ''' <summary>The activation holds for the one machine named by its registration ID.</summary>
    PerMachine
End Enum
