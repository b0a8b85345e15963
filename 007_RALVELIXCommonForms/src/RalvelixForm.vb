''' <summary>
''' Base form of the RALVELIX dialogs (LookupForm, the entity lookup and property forms). It adds
''' nothing to Form; derived forms share it as their common base.
''' </summary>
Public Class RalvelixForm
    Inherits System.Windows.Forms.Form

End Class
