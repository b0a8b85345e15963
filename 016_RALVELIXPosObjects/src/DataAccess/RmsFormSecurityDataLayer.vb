' Supplies a data layer over SqlDataLayerBase that adds only constructors. They turn a
' DatabaseConnection into an IDbConnection and default disposeOfConnection to True.
Imports RALVELIX.Data
Namespace DataAccess
Public Class RmsFormSecurityDataLayer
    Inherits SqlDataLayerBase

#Region " Construction "

    Public Sub New(ByVal connection As Common.DatabaseConnection)
        MyClass.New(connection, True)
    End Sub

    Public Sub New(ByVal connection As Common.DatabaseConnection, ByVal disposeOfConnection As Boolean)
        MyClass.New(connection.CreateDbConnection, disposeOfConnection)
    End Sub

    Public Sub New(ByVal connection As IDbConnection)
        MyClass.New(connection, True)
    End Sub

    Public Sub New(ByVal connection As IDbConnection, ByVal disposeOfConnection As Boolean)
        ' All overloads end in this call to the base constructor.
        MyBase.New(connection, disposeOfConnection)
    End Sub

#End Region

End Class
End Namespace
