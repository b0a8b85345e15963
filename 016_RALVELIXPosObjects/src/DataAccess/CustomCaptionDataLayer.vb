' Reads and writes CustomCaption records by giving the shared base data layer its SQL text, column
' mappings and a record-to-object mapper. Every constructor ends in the IDbConnection overload.
' DataMappings returns a field-to-column table that is built once and cached. GetCaptionsForStyle
' uses that table to build its style filters before calling the base Query. Map turns each row
' from SelectCommand into a CustomCaption, so its column names must match that query.
Imports RALVELIX.Common
Imports RALVELIX.Data
Imports System.Data
Imports System.Collections.Generic
Imports System.Collections.ObjectModel

Namespace DataAccess
    Public Class CustomCaptionDataLayer
        Inherits EditableBusinessObjectDataLayerBase(Of CustomCaption)

        ''' <summary>
        ''' The one-argument constructors pass True for disposeOfConnection.
        ''' </summary>
        Public Sub New(ByVal connection As DatabaseConnection)
            Me.New(connection, True)
        End Sub

        Public Sub New(ByVal connection As DatabaseConnection, ByVal disposeOfConnection As Boolean)
            Me.New(connection.CreateDbConnection(), disposeOfConnection)
        End Sub

        Public Sub New(ByVal connection As IDbConnection)
            Me.New(connection, True)
        End Sub

        Public Sub New(ByVal connection As IDbConnection, ByVal disposeOfConnection As Boolean)
            MyBase.New(connection, disposeOfConnection)
        End Sub

        Private Shared m_DataMappings As DataMappingCollection
        ''' <summary>
        ''' The mappings are built on the first call only, and a read-only copy is stored in
        ''' m_DataMappings. Every later call returns that same shared instance, so callers cannot
        ''' change it. The constructor argument names Id as the key field.
        ''' </summary>
        Public Shared Function GenerateDataMappings() As DataMappingCollection
            If m_DataMappings Is Nothing Then
                Dim dataMappings As New DataMappingCollection("Id")

                dataMappings.Add("Caption", "[CustomCaption].[Caption]", FilterType.String)
                dataMappings.Add("HqId", "[CustomCaption].[HQID]", FilterType.Integer, True)
                dataMappings.Add("Id", "[CustomCaption].[ID]", FilterType.Integer, True)
                dataMappings.Add("Style", "[CustomCaption].[Style]", FilterType.Integer)

                m_DataMappings = dataMappings.GetReadOnlyCopy()
            End If

            Return m_DataMappings
        End Function

#Region "Overrides"

        Protected Overrides Function Map(ByVal record As IDataRecord) As CustomCaption
            ' ID and HQID go through the constructor, and Caption and Style are set afterward.
            ' Each column is cast directly with no DBNull check, and the stored Style integer is
            ' read straight into the enum.
            Dim item As New CustomCaption(CType(record("ID"), Integer), CType(record("HQID"), Integer))
            item.Caption = CType(record("Caption"), String)
            item.Style = DirectCast(record("Style"), CustomCaptionStyle)

            Return item
        End Function

#End Region

        Public Function GetCaptionsForStyle(ByVal styles As IEnumerable(Of CustomCaptionStyle)) As CustomCaptionCollection
            If (styles Is Nothing) Then
                ExceptionHelper.ThrowNullObjectArgumentNullException("styles", GetType(IEnumerable(Of CustomCaptionStyle)))
            End If

            ' One filter is added per requested style, joined with OR. The "d" format passes the
            ' numeric value of the enum. For example, a style whose value is 2 becomes the filter text "2".
            Dim filters As New List(Of DataFilter)()

            For Each style As CustomButtonStyle In styles
                filters.Add(New DataFilter(DataMappings("Style"), style.ToString("d"), OperatorType.Equal, JoinType.Or))
            Next

            Dim captions As Collection(Of CustomCaption) = Query(New DataQuery(filters.ToArray()))

            ' Query can return Nothing. Replacing it with an empty collection means this method
            ' always returns a CustomCaptionCollection and never Nothing.
            If captions Is Nothing Then
                captions = New Collection(Of CustomCaption)
            End If

            Return New CustomCaptionCollection(captions)
        End Function

#Region "Properties"

        Public Overrides ReadOnly Property DataMappings() As RALVELIX.Data.DataMappingCollection
            Get
                Return GenerateDataMappings()
            End Get
        End Property

        Protected Overrides ReadOnly Property DeleteCommand() As String
            Get
                Return "DELETE FROM [CustomCaption] WHERE [ID] = @ID"
            End Get
        End Property

        Protected Overrides ReadOnly Property InsertCommand() As String
            Get
                ' Only Caption and Style are supplied, so neither this insert nor the update below
                ' writes ID or HQID.
                Return "INSERT INTO [CustomCaption] ([Caption], [Style]) VALUES (@Caption, @Style)"
            End Get
        End Property

        Protected Overrides ReadOnly Property SelectCommand() As String
            Get
                ' These column names must match the ones read in Map.
                Return "SELECT [CustomCaption].[Caption], [CustomCaption].[HQID], [CustomCaption].[ID], [CustomCaption].[Style] FROM [CustomCaption]"
            End Get
        End Property

        Protected Overrides ReadOnly Property UpdatedCommand() As String
            Get
                Return "UPDATE [CustomCaption] SET [Caption] = @Caption, [Style] = @Style WHERE [ID] = @ID"
            End Get
        End Property

#End Region
    End Class
End Namespace
