''' <summary>
''' The base class and components container come from the designer part.
''' </summary>
Partial Friend Class BindableForm

End Class
