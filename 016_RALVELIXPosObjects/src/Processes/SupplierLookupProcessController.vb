' Drives a lookup of suppliers. A data layer created on first use loads every supplier on the
' background worker. The overrides supply the lookup grid name, column layout and title.
' Constructors accept a DatabaseConnection, converted through CreateDbConnection, or an
' IDbConnection; by default the controller disposes of it.
Imports RALVELIX.Common

Imports RALVELIX.PosObjects.DataAccess

Imports System
Imports System.ComponentModel
Imports System.Windows.Forms

Namespace Processes
    Public Class SupplierLookupProcessController
        Inherits LookupProcessControllerBase(Of Supplier)

#Region " Constructors "
        Public Sub New( _
            ByVal connection As RALVELIX.Common.DatabaseConnection)
            Me.New(connection, True)
        End Sub
        Public Sub New( _
            ByVal connection As RALVELIX.Common.DatabaseConnection, _
            ByVal disposeOfConnection As Boolean)
            ' Every constructor ends in the base constructor below with the chosen disposal flag.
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
        ''' Runs on the worker thread; e.Result is how DoWork hands its output back to the
        ''' BackgroundWorker.
        ''' </summary>
        Protected Overrides Sub OnDataThreadDoWork(ByVal e As System.ComponentModel.DoWorkEventArgs)
            e.Result = Me.SupplierDataLayer.ListBusinessObjects()
        End Sub

#End Region  ' Methods 
#Region " Properties "
        Protected Overrides ReadOnly Property LookupColumns() As DataGridViewColumn()
            Get
                Return RALVELIX.PosObjects.Forms.StandardColumnArrangments.SupplierListColumns
            End Get
        End Property
        Protected Overrides ReadOnly Property LookupGridName() As String
            Get
                Return "RALVELIX_SupplierLookupGrid"
            End Get
        End Property
        Protected Overrides ReadOnly Property LookupTitle() As String
            Get
                Return My.Resources.Supplier
            End Get
        End Property
        ''' <summary>
        ''' Created once over the controller's Connection, passing False so the data layer leaves
        ''' that connection alone. AddDisposableItem hands the data layer to the controller for
        ''' disposal.
        ''' </summary>
        Protected Overridable ReadOnly Property SupplierDataLayer() As SupplierDataLayer
            Get
                If m_SupplierDataLayer Is Nothing Then
                    m_SupplierDataLayer = New SupplierDataLayer(Me.Connection, False)
                    Me.AddDisposableItem(m_SupplierDataLayer)
                End If
                Return m_SupplierDataLayer
            End Get
        End Property
        Private m_SupplierDataLayer As SupplierDataLayer

#End Region  ' Properties 

    End Class

End Namespace
