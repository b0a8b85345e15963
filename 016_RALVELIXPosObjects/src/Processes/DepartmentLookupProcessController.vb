' Department version of the item-group lookup: its worker lists every department through a lazily
' created data layer on the controller's connection. It also supplies the grid names and the title
' that the base lookup uses.
Imports RALVELIX.PosObjects.Forms
Imports RALVELIX.PosObjects.DataAccess
Imports System.ComponentModel

Namespace Processes
	Public Class DepartmentLookupProcessController
		Inherits ItemGroupLookupProcessControllerBase(Of Department)

		Private m_DepartmentDataLayer As DepartmentDataLayer

		Public Sub New(ByVal connection As RALVELIX.Common.DatabaseConnection)
			Me.New(connection, True)
		End Sub

		Public Sub New(ByVal connection As RALVELIX.Common.DatabaseConnection, ByVal disposeOfConnection As Boolean)
			Me.New(connection.CreateDbConnection, disposeOfConnection)
		End Sub

		Public Sub New(ByVal connection As System.Data.IDbConnection)
			Me.New(connection, True)
		End Sub

		Public Sub New(ByVal connection As System.Data.IDbConnection, ByVal disposeOfConnection As Boolean)
			MyBase.New(connection, disposeOfConnection)
		End Sub

		Protected Overrides Sub OnDataThreadDoWork(ByVal e As System.ComponentModel.DoWorkEventArgs)
			' The whole list becomes e.Result; the base class's OnDataSourceRefreshed casts it to
			' IEnumerable(Of Department), and any other result leaves the lookup empty.
			e.Result = DepartmentDataLayer.ListBusinessObjects()
		End Sub

		Protected Overridable ReadOnly Property DepartmentDataLayer() As DepartmentDataLayer
			Get
				If m_DepartmentDataLayer Is Nothing Then
					m_DepartmentDataLayer = New DepartmentDataLayer(Connection, False)
					AddDisposableItem(m_DepartmentDataLayer)
				End If
				Return m_DepartmentDataLayer
			End Get
		End Property

		Protected Overrides ReadOnly Property FindGridName() As String
			Get
				Return "RALVELIX_DepartmentFindGrid"
			End Get
		End Property

		Protected Overrides ReadOnly Property LookupGridName() As String
			Get
				Return "RALVELIX_DepartmentLookupGrid"
			End Get
		End Property

		Protected Overrides ReadOnly Property LookupTitle() As String
			Get
				' Used by ItemGroupLookupForm as its window text in ShowLookupForm.
				Return My.Resources.Resources.DepartmentList
			End Get
		End Property
	End Class
End Namespace
