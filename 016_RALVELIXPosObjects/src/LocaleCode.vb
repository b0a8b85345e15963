''' <summary>
''' A currency's locale, stored in Currency.LocaleID as the Windows locale identifier (LCID).
''' </summary>
Public Enum LocaleCode
    EnglishUnitedStates = 1033
End Enum
