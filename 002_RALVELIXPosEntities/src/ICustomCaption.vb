''' <summary>
''' A caption that replaces the label of a custom field.
''' </summary>
Public Interface ICustomCaption
    Inherits IEntity
    Property Caption() As String
    ReadOnly Property HQId() As Integer
    Property Style() As CustomCaptionStyle
End Interface
