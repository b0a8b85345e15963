' Drives a lookup of sales reps. The background worker loads every sales rep through a data layer
' created on first use. The property overrides name the find and lookup grids and give the column
' layout and title for the lookup form. The four constructors all end in the base constructor: a
' DatabaseConnection is turned into an IDbConnection, and by default the controller disposes of
' that connection.
Imports RALVELIX.Common

Imports RALVELIX.PosObjects.DataAccess

Imports System
Imports System.ComponentModel
Imports System.Windows.Forms

Namespace Processes
    Public Class SalesRepLookupProcessController
        Inherits LookupProcessControllerBase(Of SalesRep)
#Region " Constructors "
        Public Sub New( _
            ByVal connection As RALVELIX.Common.DatabaseConnection)
            ' Passes True, so by default the controller disposes of the connection built from
            ' connection.
            Me.New(connection, True)
        End Sub
        Public Sub New( _
            ByVal connection As RALVELIX.Common.DatabaseConnection, _
            ByVal disposeOfConnection As Boolean)
            Me.New(connection.CreateDbConnection(), disposeOfConnection)
        End Sub
        Public Sub New( _
            ByVal connection As IDbConnection)
            Me.New(connection, True)
        End Sub
        Public Sub New( _
            ByVal connection As IDbConnection, _
            ByVal disposeOfConnection As Boolean)
            MyBase.New(connection, disposeOfConnection)

        End Sub
#End Region  ' Constructors 

#Region " Methods "
        ''' <summary>
        ''' Runs on the background worker thread and returns the full list through e.Result. No
        ''' filter predicate is installed for this controller, so every sales rep returned is kept.
        ''' </summary>
        Protected Overrides Sub OnDataThreadDoWork(ByVal e As System.ComponentModel.DoWorkEventArgs)
            e.Result = Me.SalesRepDataLayer.ListBusinessObjects()
        End Sub

#End Region  ' Methods 
#Region " Properties "
        Protected Overrides ReadOnly Property FindGridName() As String
            Get
                Return "RALVELIX_SalesRepFindGrid"
            End Get
        End Property
        Protected Overrides ReadOnly Property LookupColumns() As DataGridViewColumn()
            Get
                Return RALVELIX.PosObjects.Forms.StandardColumnArrangments.SalesRepListColumns
            End Get
        End Property
        Protected Overrides ReadOnly Property LookupGridName() As String
            Get
                Return "RALVELIX_SalesRepLookupGrid"
            End Get
        End Property
        Protected Overrides ReadOnly Property LookupTitle() As String
            Get
                Return My.Resources.SalesReps
            End Get
        End Property
        ''' <summary>
        ''' Shares the controller's Connection and passes False so the data layer won't dispose of
        ''' it. AddDisposableItem makes the controller dispose of the data layer instead, and the
        ''' cached instance is reused afterwards.
        ''' </summary>
        Protected Overridable ReadOnly Property SalesRepDataLayer() As SalesRepDataLayer
            Get
                If m_SalesRepDataLayer Is Nothing Then
                    m_SalesRepDataLayer = New SalesRepDataLayer(Me.Connection, False)
                    Me.AddDisposableItem(m_SalesRepDataLayer)
                End If
                Return m_SalesRepDataLayer
            End Get
        End Property
        Private m_SalesRepDataLayer As SalesRepDataLayer
#End Region  ' Properties 

    End Class

End Namespace
