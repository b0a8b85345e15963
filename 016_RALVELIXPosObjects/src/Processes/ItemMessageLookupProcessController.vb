' Supplies the item message list and display settings to the generic lookup base class. When the
' background work runs, OnDataThreadDoWork puts the list from a lazily created
' ItemMessageDataLayer into the work result. That data layer shares the controller's Connection
' and is registered as a disposable item. The find grid name, lookup grid name, columns and title
' all come from the overridden properties.
Imports RALVELIX.Common
Imports RALVELIX.PosObjects.Forms.StandardColumnArrangments
Imports RALVELIX.PosObjects.DataAccess
Imports System.ComponentModel
Imports System.Data

Namespace Processes
	Public Class ItemMessageLookupProcessController
		Inherits LookupProcessControllerBase(Of ItemMessage)

#Region " Constructors "
		''' <summary>
		''' The constructors all chain into the IDbConnection overload, and disposeOfConnection
		''' defaults to True when omitted.
		''' </summary>
		Public Sub New(ByVal connection As Common.DatabaseConnection)
			Me.New(connection, True)
		End Sub

		Public Sub New(ByVal connection As Common.DatabaseConnection, ByVal disposeOfConnection As Boolean)
			' A fresh IDbConnection is created from the DatabaseConnection before chaining.
			Me.New(connection.CreateDbConnection(), disposeOfConnection)
		End Sub

		Public Sub New(ByVal connection As IDbConnection)
			Me.New(connection, True)
		End Sub

		Public Sub New(ByVal connection As IDbConnection, ByVal disposeOfConnection As Boolean)
            MyBase.New(connection, disposeOfConnection)
		End Sub
#End Region

#Region " property accessors "
        ''' <summary>
        ''' The list returned by the data layer becomes e.Result, the standard DoWorkEventArgs
        ''' channel for a worker's output.
        ''' </summary>
        Protected Overrides Sub OnDataThreadDoWork(ByVal e As System.ComponentModel.DoWorkEventArgs)
            e.Result = ItemMessageDataLayer.ListBusinessObjects()
        End Sub

        Protected Overrides ReadOnly Property FindGridName() As String
            Get
                Return "RALVELIX_ItemMessageFindGrid"
            End Get
        End Property

        Private m_ItemMessageDataLayer As ItemMessageDataLayer
        Protected Overridable ReadOnly Property ItemMessageDataLayer() As ItemMessageDataLayer
            Get
                If m_ItemMessageDataLayer Is Nothing Then
                    ' Passing False stops the data layer from taking ownership of the shared
                    ' Connection.
                    m_ItemMessageDataLayer = New ItemMessageDataLayer(Connection, False)
                    ' The null check above limits creation and registration to the first access.
                    Me.AddDisposableItem(m_ItemMessageDataLayer)
                End If

                Return m_ItemMessageDataLayer
            End Get
        End Property

		Protected Overrides ReadOnly Property LookupColumns() As System.Windows.Forms.DataGridViewColumn()
			Get
				Return ItemMessageListColumns
			End Get
        End Property

        Protected Overrides ReadOnly Property LookupGridName() As String
            Get
                Return "RALVELIX_ItemMessageLookupGrid"
            End Get
        End Property

        Protected Overrides ReadOnly Property LookupTitle() As String
            Get
                Return My.Resources.Resources.ItemMessages
            End Get
        End Property
#End Region


    End Class
End Namespace
