Partial Friend NotInheritable Class StoreDatabase

    ''' <summary>A string of the part's resources, as its messages show it.</summary>
    Public Shared Function Text(ByVal name As String) As String
        Return New Resources.ResourceManager("Resources", GetType(RALVELIX.PosObjects.Customer).Assembly).GetString(name)
    End Function

End Class
