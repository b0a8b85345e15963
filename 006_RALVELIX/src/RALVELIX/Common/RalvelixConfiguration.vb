Namespace RALVELIX.Common
    ''' <summary>
    ''' Facts about the RALVELIX application framework itself.
    ''' </summary>
    Public NotInheritable Class RalvelixConfiguration

        Private Sub New()
        End Sub

        ''' <summary>
        ''' The version of the framework assembly (RALVELIX.dll).
        ''' </summary>
        Public Shared ReadOnly Property RalvelixApplicationFrameworkVersion() As Version
            Get
                Return GetType(RalvelixConfiguration).Assembly.GetName().Version
            End Get
        End Property

    End Class
End Namespace
