#Region " Imports "

Imports System.Data.Linq
Imports System.Diagnostics.CodeAnalysis
Imports System.IO
Imports RALVELIX.Pos.Entities
Imports RALVELIX.Pos.RmsHeadquarters

#End Region

Namespace RmsHeadquarters

    <SuppressMessage("Microsoft.Naming", "CA1704:IdentifiersShouldBeSpelledCorrectly", _
        MessageId:="Rms", Justification:="Correct spelling.")> _
    Public Class RmsHqDataGateway
        Inherits PosDataContextBase

#Region " Constants "

        Public Const PosDataContextName As String = "RMSHQ"

#End Region

#Region " Constructors "

        ''' <summary>
        ''' Initializes a new instance of the <see cref="RmsHqDataGateway" /> class.
        ''' </summary>
        ''' <param name="connection">The connection.</param>
        ''' <param name="readOnly">if set to <c>true</c> [read only].</param>
        Public Sub New(ByVal connection As IDbConnection, ByVal [readOnly] As Boolean)
            Me.New(connection, [readOnly], Nothing)
        End Sub

        ''' <summary>
        ''' Initializes a new instance of the <see cref="RmsHqDataGateway" /> class.
        ''' </summary>
        ''' <param name="connection">The connection.</param>
        ''' <param name="readOnly">if set to <c>true</c> [read only].</param>
        ''' <param name="logger">The logger.</param>
        Public Sub New(ByVal connection As IDbConnection, ByVal [readOnly] As Boolean, _
                       ByVal logger As TextWriter)
            Me.New(connection, [readOnly], logger, Nothing)
        End Sub

        ''' <summary>
        ''' Initializes a new instance of the <see cref="RmsHqDataGateway"/> class.
        ''' </summary>
        ''' <param name="connection">The connection.</param>
        ''' <param name="readOnly">if set to <c>true</c> [read only].</param>
        ''' <param name="logger">The logger.</param>
        ''' <param name="loadOptions">The load options.</param>
        Public Sub New(ByVal connection As IDbConnection, ByVal [readOnly] As Boolean, _
                       ByVal logger As TextWriter, ByVal loadOptions As DataLoadOptions)
            MyBase.New(connection, [readOnly], logger, loadOptions)
            AddTypeMappings()
        End Sub

#End Region

#Region " Setup Mappings "

        ''' <summary>
        ''' Adds the type mappings.
        ''' </summary>
        Private Sub AddTypeMappings()

            AddTypeMapping(GetType(IHQUser), GetType(RmsHeadquarters.HQUser))

        End Sub

#End Region

#Region " DB Context "

        ''' <summary>
        ''' Initialize a headquarters DB context.
        ''' </summary>
        ''' <param name="connection">The connection.</param>
        Protected Overrides Function CreateDataContext(ByVal connection As IDbConnection) _
            As DataContext
            Return New RmsHqDataContext(connection)
        End Function

        ''' <summary>
        ''' Gets the name of the headquarters data context.
        ''' </summary>
        ''' <value>The name.</value>
        Protected Overrides ReadOnly Property Name() As String
            Get
                Return PosDataContextName
            End Get
        End Property

#End Region

    End Class

End Namespace
