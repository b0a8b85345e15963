' Configures the generic lookup for cashiers and also lets the user edit a chosen cashier and save
' it. OnDataThreadDoWork loads all cashiers through a lazily created data layer. OnEditingObject
' opens the properties dialog for the first selection and saves on OK. It then puts the object
' returned by the save into DataSource, so the list holds what the data layer handed back.
Imports RALVELIX.PosObjects.DataAccess
Imports RALVELIX.Common

Namespace Processes
    Public Class CashierLookupProcessController
        Inherits LookupProcessControllerBase(Of Cashier)

#Region " Construction "

        ''' <summary>
        ''' Every overload funnels into the IDbConnection constructor. An omitted
        ''' disposeOfConnection becomes True.
        ''' </summary>
        Public Sub New(ByVal connection As DatabaseConnection)
            Me.New(connection, True)
        End Sub

        Public Sub New(ByVal connection As DatabaseConnection, ByVal disposeOfConnection As Boolean)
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
            ' All cashiers are returned unfiltered through e.Result.
            e.Result = CashierDataLayer.ListBusinessObjects()
        End Sub

#End Region

        ''' <summary>
        ''' Opens the selected cashier in the properties form and saves it when the form closes
        ''' with OK.
        ''' </summary>
        Protected Overrides Sub OnEditingObject(ByVal e As RALVELIX.Data.SelectionMadeEventArgs)
            ' Only the first selection is edited. An empty selection, or a first item that is not
            ' a Cashier, ends the method with nothing shown or saved.
            If e.Selections.Count = 0 Then Return
            Dim cashier As Cashier = TryCast(e.Selections(0), Cashier)
            If cashier Is Nothing Then Return

            ' The dialog receives the same Cashier reference that DataSource holds. Using disposes
            ' the form on every path, including the early Return when the result is anything other
            ' than OK.
            Using form As New PosObjects.Forms.CashierPropertiesForm()
                form.Cashier = cashier
                If form.ShowDialog(Me.ActiveLookupForm) <> System.Windows.Forms.DialogResult.OK Then Return
            End Using

            ' The position is found before saving so that the object returned by
            ' SaveBusinessObject can take its place. For example, a cashier at index 3 makes
            ' DataSource(3) the saved object. If IndexOf gives -1, the save still runs but the
            ' list is left as it was.
            Dim index As Integer = Me.DataSource.IndexOf(cashier)
            Dim saved As Cashier = Me.CashierDataLayer.SaveBusinessObject(cashier)
            If index >= 0 Then Me.DataSource(index) = saved
        End Sub

#End Region

#Region " Properties "

        Protected Overridable ReadOnly Property CashierDataLayer() As CashierDataLayer
            Get
                ' The data layer is created once on first access on the shared Connection, with
                ' False as its second argument. It is then registered through AddDisposableItem.
                If m_CashierDataLayer Is Nothing Then
                    m_CashierDataLayer = New CashierDataLayer(Connection, False)
                    AddDisposableItem(m_CashierDataLayer)
                End If
                Return m_CashierDataLayer
            End Get
        End Property
        Private m_CashierDataLayer As CashierDataLayer

#End Region


#Region " UI Configuration Properties "

        Protected Overrides ReadOnly Property FindGridName() As String
            Get
                Return "RALVELIX_CashierFindGrid"
            End Get
        End Property

#Region " Find Process "

        Protected Overrides ReadOnly Property LookupColumns() As System.Windows.Forms.DataGridViewColumn()
            Get
                Return PosObjects.Forms.StandardColumnArrangments.CashierListColumns
            End Get
        End Property

#End Region

#Region " Lookup Process "

        Protected Overrides ReadOnly Property LookupGridName() As String
            Get
                Return "RALVELIX_CashierLookupGrid"
            End Get
        End Property

        Protected Overrides ReadOnly Property LookupTitle() As String
            Get
                Return My.Resources.Resources.Cashiers
            End Get
        End Property

#End Region

#End Region


    End Class
End Namespace
