Imports System.Data

''' <summary>
''' Creates the data gateway that serves a provider name: "RMS" the store database, "RMSHQ" the
''' headquarters database, "POS2009" the POS 2009 database.
''' An empty name, as the RMS-style editors pass when none is given, serves the store database.
''' </summary>
Public NotInheritable Class PosGateway

    Private Shared ReadOnly _Providers As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {
        {"RMS", "RALVELIX.Pos.Rms.RmsDataGateway, RALVELIXPosRms"},
        {"", "RALVELIX.Pos.Rms.RmsDataGateway, RALVELIXPosRms"},
        {"RMSHQ", "RALVELIX.Pos.RmsHeadquarters.RmsHqDataGateway, RALVELIXPos"},
        {"POS2009", "RALVELIX.Pos.Pos2009.Pos2009DataGateway, RALVELIXPosPos2009"}}

    Private Sub New()
    End Sub

    ''' <summary>
    ''' An unknown provider name, or a gateway whose assembly can't be loaded, raises
    ''' ArgumentException.
    ''' </summary>
    Public Shared Function CreatePosDataLayer(ByVal connection As IDbConnection, ByVal providerName As String, ByVal [readOnly] As Boolean) As IPosDataContext
        Dim typeName As String = Nothing
        Dim gatewayType As Type = Nothing
        If providerName IsNot Nothing AndAlso _Providers.TryGetValue(providerName, typeName) Then
            gatewayType = Type.GetType(typeName, False)
        End If
        If gatewayType Is Nothing Then
            Throw New ArgumentException(String.Format("No POS data gateway is named ""{0}"".", providerName), NameOf(providerName))
        End If
        Return DirectCast(Activator.CreateInstance(gatewayType, connection, [readOnly]), IPosDataContext)
    End Function
End Class
