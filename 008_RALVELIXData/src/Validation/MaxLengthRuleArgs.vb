Namespace Validation

''' <summary>
''' Arguments for <see cref="CommonRules.StringMaxLength"/>: the property and its longest
''' allowed length.
''' </summary>
<Serializable(), System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
Public Class MaxLengthRuleArgs
    Inherits DecoratedRuleArgs

    Public Sub New(ByVal propertyName As String, ByVal maxLength As Integer)
        MyBase.New(propertyName)
        Me("MaxLength") = maxLength
    End Sub

    Public ReadOnly Property MaxLength() As Integer
        Get
            Return CInt(Me("MaxLength"))
        End Get
    End Property

End Class

End Namespace
