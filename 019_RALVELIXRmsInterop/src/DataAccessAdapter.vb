''' <summary>
''' Wraps a raw database object and exposes one operation, deleting a VisaNet authorization record
''' by its integer id, which is forwarded unchanged to the raw object.
''' </summary>
Public NotInheritable Class DataAccessAdapter
    Inherits RmsAdapterBase

#Region "Constructors"

    Friend Sub New(ByVal rawDatabaseObject As Object, ByVal rawSessionObject As Object)
        MyBase.New(rawDatabaseObject, rawSessionObject)
    End Sub

#End Region

#Region "Methods"

    Public Sub DeleteVisaNetAuthorizationRecord(ByVal recordId As Integer)
        RawObject.rsDeleteVisaNetTransaction(recordId)
    End Sub

#End Region

End Class
