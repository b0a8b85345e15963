#Region " Imports "

Imports System.Data.Linq
Imports System.Data.Linq.Mapping

#End Region

<Database(name:="HQTest")> _
Public Class RmsHqDataContext
    Inherits DataContext

#Region " Fields "

    Private Shared mappingSource As System.Data.Linq.Mapping.MappingSource = New AttributeMappingSource()

#End Region

#Region " Constructors "

    ''' <summary>
    ''' Initializes a new instance of the <see cref="RmsHqDataContext" /> class.
    ''' </summary>
    Public Sub New()
        MyBase.New(My.MySettings.Default.HQTestConnectionString, mappingSource)
    End Sub

    ''' <summary>
    ''' Initializes a new instance of the <see cref="RmsHqDataContext"/> class.
    ''' </summary>
    ''' <param name="connection">The connection.</param>
    Public Sub New(ByVal connection As String)
        MyBase.New(connection, mappingSource)
    End Sub

    ''' <summary>
    ''' Initializes a new instance of the <see cref="RmsHqDataContext"/> class.
    ''' </summary>
    ''' <param name="connection">The connection.</param>
    Public Sub New(ByVal connection As System.Data.IDbConnection)
        MyBase.New(connection, mappingSource)
    End Sub

    ''' <summary>
    ''' Initializes a new instance of the <see cref="RmsHqDataContext"/> class.
    ''' </summary>
    ''' <param name="connection">The connection.</param>
    ''' <param name="mappingSource">The mapping source.</param>
    Public Sub New(ByVal connection As String, ByVal mappingSource As System.Data.Linq.Mapping.MappingSource)
        MyBase.New(connection, mappingSource)
    End Sub

    ''' <summary>
    ''' Initializes a new instance of the <see cref="RmsHqDataContext"/> class.
    ''' </summary>
    ''' <param name="connection">The connection.</param>
    ''' <param name="mappingSource">The mapping source.</param>
    Public Sub New(ByVal connection As System.Data.IDbConnection, ByVal mappingSource As System.Data.Linq.Mapping.MappingSource)
        MyBase.New(connection, mappingSource)
    End Sub

#End Region

#Region " Tables "

    Public ReadOnly Property HQUsers() As Table(Of RmsHeadquarters.HQUser)
        Get
            Return Me.GetTable(Of RmsHeadquarters.HQUser)()
        End Get
    End Property

#End Region

End Class
