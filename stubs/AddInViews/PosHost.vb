' Stand-in for the POS 2009 host's side of the add-in views: its application object with the
' database service, and its status bar. The database service connects to the POS 2009 database
' with the connection string the host is given (the SQL Server stand-in on this machine).
Imports Microsoft.Rms.AddInViews.Database
Imports Microsoft.Rms.AddInViews.Infrastructure
Imports Microsoft.Rms.AddInViews.UIExtension

Namespace Pos2009Host

    Public Class PosApplication
        Implements IPosApplication

        Private ReadOnly _ConnectionProvider As SqlConnectionProvider

        Public Sub New(ByVal connectionString As String)
            _ConnectionProvider = New SqlConnectionProvider(connectionString)
        End Sub

        Public Function QueryInterface(Of T As Class)() As T Implements IPosApplication.QueryInterface
            Return TryCast(_ConnectionProvider, T)
        End Function
    End Class

    Public Class SqlConnectionProvider
        Implements ISqlConnectionProvider

        Private ReadOnly _ConnectionString As String

        Public Sub New(ByVal connectionString As String)
            _ConnectionString = connectionString
        End Sub

        Public Function CreateConnection() As SqlClient.SqlConnection Implements ISqlConnectionProvider.CreateConnection
            Return New SqlClient.SqlConnection(_ConnectionString)
        End Function
    End Class

    ''' <summary>
    ''' The host's status bar: the panels add-ins have put on it.
    ''' </summary>
    Public Class StatusBar
        Implements IStatusBarPanelFactory

        Public ReadOnly Property Panels() As New List(Of StatusBarPanel)

        Public Function CreateStatusBarPanel(ByVal text As String, ByVal image As Byte(), ByVal visible As Boolean) As IStatusBarPanel Implements IStatusBarPanelFactory.CreateStatusBarPanel
            Dim panel As New StatusBarPanel With {.Text = text, .Image = image, .IsVisible = visible}
            Panels.Add(panel)
            Return panel
        End Function
    End Class

    Public Class StatusBarPanel
        Implements IStatusBarPanel

        Public Property Text() As String Implements IStatusBarPanel.Text
        Public Property Image() As Byte() Implements IStatusBarPanel.Image
        Public Property IsVisible() As Boolean Implements IStatusBarPanel.IsVisible
    End Class

End Namespace
