''' <summary>
''' Locale of a currency, stored as its locale id.
''' </summary>
Public Enum LocaleCode
    None = 0
End Enum
