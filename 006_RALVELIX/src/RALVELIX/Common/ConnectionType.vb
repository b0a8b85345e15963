Namespace RALVELIX.Common
    ''' <summary>
    ''' The kind of a <see cref="DatabaseConnection" />: the three fixed connections that
    ''' <see cref="ConnectionManager" /> keeps, or one of its named custom connections.
    ''' </summary>
    <Serializable()> _
    Public Enum ConnectionType
        RmsPrimary
        Offline
        Headquarters
        Custom
    End Enum
End Namespace
