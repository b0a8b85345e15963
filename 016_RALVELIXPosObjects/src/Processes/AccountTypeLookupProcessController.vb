' Supplies the generic lookup base with the parts specific to account types: the connection it
' opens on, how rows are fetched, and the grid names, columns and title it shows. The base calls
' OnDataThreadDoWork, which loads the rows through a data layer created lazily on the shared
' Connection. The UI properties return fixed values the base reads to configure its find and
' lookup grids.
Imports RALVELIX.PosObjects.DataAccess
Imports RALVELIX.Common

Namespace Processes
    Public Class AccountTypeLookupProcessController
        Inherits LookupProcessControllerBase(Of AccountType)

#Region " Construction "

        ''' <summary>
        ''' Every constructor overload ends in the IDbConnection overload. Leaving out
        ''' disposeOfConnection passes True to the base.
        ''' </summary>
        Public Sub New(ByVal connection As DatabaseConnection)
            Me.New(connection, True)
        End Sub

        Public Sub New(ByVal connection As DatabaseConnection, ByVal disposeOfConnection As Boolean)
            ' CreateDbConnection turns a DatabaseConnection into an IDbConnection here, so the
            ' base only ever receives an IDbConnection.
            Me.New(connection.CreateDbConnection, disposeOfConnection)
        End Sub

        Public Sub New(ByVal connection As IDbConnection)
            Me.New(connection, True)
        End Sub

        Public Sub New(ByVal connection As IDbConnection, ByVal disposeOfConnection As Boolean)
            MyBase.New(connection, disposeOfConnection)
        End Sub

#End Region

#Region " Methods "

#Region " Worker Thread Overrides "

        Protected Overrides Sub OnDataThreadDoWork(ByVal e As System.ComponentModel.DoWorkEventArgs)
            ' There is no filtering, so every account type is listed. The list goes back through
            ' e.Result for the base to pick up.
            e.Result = AccountTypeDataLayer.ListBusinessObjects()
        End Sub

#End Region

#End Region

#Region " Properties "

        Protected Overridable ReadOnly Property AccountTypeDataLayer() As AccountTypeDataLayer
            Get
                ' The data layer is built on first use and reused afterwards. It shares the
                ' controller's Connection, takes False as its second argument, and is registered
                ' with AddDisposableItem.
                If m_AccountTypeDataLayer Is Nothing Then
                    m_AccountTypeDataLayer = New AccountTypeDataLayer(Connection, False)
                    AddDisposableItem(m_AccountTypeDataLayer)
                End If
                Return m_AccountTypeDataLayer
            End Get
        End Property
        Private m_AccountTypeDataLayer As AccountTypeDataLayer

#End Region


#Region " UI Configuration Properties "

        Protected Overrides ReadOnly Property FindGridName() As String
            Get
                Return "RALVELIX_AccountTypeFindGrid"
            End Get
        End Property

#Region " Find Process "

        Protected Overrides ReadOnly Property LookupColumns() As System.Windows.Forms.DataGridViewColumn()
            Get
                Return PosObjects.Forms.StandardColumnArrangments.AccountTypeListColumns
            End Get
        End Property

#End Region

#Region " Lookup Process "

        Protected Overrides ReadOnly Property LookupGridName() As String
            Get
                Return "RALVELIX_AccountTypeLookupGrid"
            End Get
        End Property

        Protected Overrides ReadOnly Property LookupTitle() As String
            Get
                Return My.Resources.Resources.AccountTypes
            End Get
        End Property

#End Region

#End Region


    End Class
End Namespace
