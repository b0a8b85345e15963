Namespace Validation

''' <summary>
''' Rule arguments that carry further named values for the rule method.
''' </summary>
<Serializable(), System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
Public Class DecoratedRuleArgs
    Inherits RuleArgs

    Private m_Decorations As New Dictionary(Of String, Object)

    Public Sub New(ByVal propertyName As String)
        MyBase.New(propertyName)
    End Sub

    Public Sub New(ByVal propertyName As String, ByVal friendlyName As String)
        MyBase.New(propertyName, friendlyName)
    End Sub

    ''' <summary>
    ''' Gets or sets a named value; a name never set gives Nothing.
    ''' </summary>
    Default Public Property Item(ByVal key As String) As Object
        Get
            Dim result As Object = Nothing
            m_Decorations.TryGetValue(key, result)
            Return result
        End Get
        Set(ByVal value As Object)
            m_Decorations(key) = value
        End Set
    End Property

    ''' <summary>
    ''' The property name followed by the named values, so that rules of one method with other
    ''' values get other rule names.
    ''' </summary>
    Public Overrides Function ToString() As String
        Dim text As New System.Text.StringBuilder(MyBase.ToString())
        Dim separator As Char = "?"c
        For Each pair As KeyValuePair(Of String, Object) In m_Decorations
            text.Append(separator).Append(pair.Key).Append("="c).Append(pair.Value)
            separator = "&"c
        Next
        Return text.ToString()
    End Function

End Class

End Namespace
