Imports RALVELIX.Common
Imports RALVELIX.Data
''' <summary>
''' Editor for reason codes that adds creating, copying and editing through a properties form, a
''' Code uniqueness check and filtering of the lookup list by reason code type.
''' </summary>
Public Class ReasonCodeEditor
    Inherits EntityEditorBase(Of Pos.Entities.IReasonCode)

#Region " Constructors "

    ''' <summary>
    ''' An empty provider name is passed when none is given.
    ''' </summary>
    Public Sub New(ByVal connection As IDbConnection)
        Me.New(connection, String.Empty)
    End Sub

    Public Sub New(ByVal connection As IDbConnection, ByVal providerName As String)
        MyBase.New(connection, providerName)
    End Sub

    ''' <summary>
    ''' Creates a new instance of the EntityEditor class. 
    ''' Entities are obtained using the connection string specified in the connection argument.
    ''' </summary>
    Public Sub New(ByVal connection As Common.DatabaseConnection)
        Me.New(connection, String.Empty)
    End Sub

    ''' <summary>
    ''' connection must not be Nothing: CreateDbConnection is called on it while the arguments
    ''' are evaluated.
    ''' </summary>
    Public Sub New(ByVal connection As Common.DatabaseConnection, ByVal providerName As String)
        Me.New(connection.CreateDbConnection, providerName)
    End Sub

    Public Sub New(ByVal parentEditor As IEntityEditor)
        MyBase.New(parentEditor)
    End Sub

#End Region

    '==========================================================================================
    'END Constructors
    '==========================================================================================


#Region " ReasonCodePropertiesForm-related "

#Region " Event handling "

    ''' <summary>
    ''' Forwards the form's validation request so the uniqueness rule lives in the editor and
    ''' can be overridden.
    ''' </summary>
    Private Sub ReasonCodePropertiesForm_ValidatingReasonCode(ByVal sender As Object, ByVal e As ValidateEntityEventArgs(Of Pos.Entities.IReasonCode))
        OnValidatingReasonCode(e)
    End Sub

#End Region


#Region " Properties & Members "

    Private m_ReasonCodePropertiesForm As ReasonCodePropertiesForm

    ''' <summary>
    ''' Gets a form for creating or editing a ReasonCode entity.
    ''' </summary>
    Protected Overridable ReadOnly Property ReasonCodePropertiesForm() As ReasonCodePropertiesForm
        Get
            ' One form is created per editor and reused for every edit, so its ReasonCode must
            ' be set before each ShowDialog; the handler is attached only here, once.
            If m_ReasonCodePropertiesForm Is Nothing Then
                m_ReasonCodePropertiesForm = New ReasonCodePropertiesForm()
                AddHandler m_ReasonCodePropertiesForm.ValidatingReasonCode, AddressOf ReasonCodePropertiesForm_ValidatingReasonCode
                ' The form is disposed together with the editor.
                AddDisposableItem(m_ReasonCodePropertiesForm)
            End If
            Return m_ReasonCodePropertiesForm
        End Get
    End Property

#End Region


#End Region

    '==========================================================================================
    'END ReasonCodePropertiesForm-related
    '==========================================================================================


#Region " Public Overloaded Methods "
    'Other Overloads are inherited from base class

    ''' <summary>
    ''' Creates a copy of the specified reason code.
    ''' </summary>
    ''' <param name="entity"></param>
    Protected Overrides Function CopyEntity(ByVal entity As Pos.Entities.IReasonCode) As Pos.Entities.IReasonCode
        ' Only Code, Description, EndDate, StartDate and Type are copied; every other property
        ' of the copy keeps the value CreateInstance gave it.
        If entity Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("entity", GetType(Pos.Entities.IReasonCode))
        Dim EntityCopy As Pos.Entities.IReasonCode = EditorDataContext.CreateInstance(Of Pos.Entities.IReasonCode)()
        With EntityCopy
            ' The copy starts with the original's Code, so the uniqueness check rejects it
            ' while the Code still matches an existing one.
            .Code = entity.Code
            .Description = entity.Description
            .EndDate = entity.EndDate
            .StartDate = entity.StartDate
            .Type = entity.Type
        End With
        Return EntityCopy
    End Function

    ''' <summary>
    ''' Creates or edits a reason code entity.
    ''' </summary>
    ''' <param name="entity"></param>
    ''' <param name="parent">
    '''     Optional. The window that is the owner of the modal dialog box used to perform the editing operation.
    '''     The default value is Nothing.
    '''  </param>
    Protected Overrides Sub EditEntity(ByVal entity As Pos.Entities.IReasonCode, ByVal parent As System.Windows.Forms.IWin32Window)
        EditReasonCode(entity, parent)
    End Sub

    ''' <summary>
    ''' Creates or edits a reason code entity.
    ''' </summary>
    ''' <param name="reasonCode"></param>
    Public Overloads Sub EditReasonCode(ByVal reasonCode As Pos.Entities.IReasonCode)
        EditReasonCode(reasonCode, Nothing)
    End Sub

    ''' <summary>
    ''' Creates or edits a reason code entity.
    ''' </summary>
    ''' <param name="reasonCode"></param>
    ''' <param name="parent">
    '''     Optional. The window that is the owner of the modal dialog box used to perform the editing operation.
    '''     The default value is Nothing.
    '''  </param>
    Public Overloads Sub EditReasonCode(ByVal reasonCode As Pos.Entities.IReasonCode, ByVal parent As IWin32Window)
        ' Any result other than OK counts as a cancel, including closing the dialog.
        If reasonCode Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("reasonCode", GetType(Pos.Entities.IReasonCode))

        'Show the form
        ReasonCodePropertiesForm.ReasonCode = reasonCode
        Dim result As DialogResult = ReasonCodePropertiesForm.ShowDialog(parent)
        'Cancel?
        If result <> DialogResult.OK Then
            ' An existing entity is reloaded from the database with OverwriteCurrentValues to
            ' drop the edits the form made on it; a new entity has nothing stored to reload.
            If reasonCode.IsNew = False Then
                EditorDataContext.RefreshEntity(System.Data.Linq.RefreshMode.OverwriteCurrentValues, reasonCode)
            End If
            reasonCode = Nothing
        Else
            Try
                ' Only new entities are inserted; changes to existing ones are saved by the
                ' commit alone.
                If reasonCode.IsNew Then
                    EditorDataContext.InsertEntity(reasonCode)
                End If
                EditorDataContext.CommitChanges(System.Data.Linq.ConflictMode.ContinueOnConflict)
            Catch ex As System.Data.Linq.ChangeConflictException
                MsgBox(ex.ToString)
                TraceHelper.LogException(ex)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Gets filtered data for the .LookupEntities() method to display to the user.
    ''' </summary>
    Protected Overrides Function FetchLookupData() As IEnumerable(Of Pos.Entities.IReasonCode)
        ' Reason codes are listed in Code order.
        Return EditorDataContext.RetrieveDataLayer(Of Pos.Entities.IReasonCode).OrderBy(Function(ReasonCode) ReasonCode.Code)
    End Function

    ''' <summary>
    ''' Presents a modal dialog box to allow the user to select zero or more entities matching the specified options.
    ''' </summary>
    ''' <param name="options">
    '''     Options determining filter settings, sort order, data to display, etc.
    ''' </param>
    ''' <param name="parent">
    '''     Optional. The window that is the owner of the modal dialog box.
    '''     The default value is Nothing.
    ''' </param>
    ''' <param name="initialSelections">
    '''     Optional. A collection of entities that are initially selected in the dialog box.
    '''     The default value is Nothing.
    ''' </param>
    ''' <returns>
    '''     Returns a read-only collection of entities the user selected. If the user cancels the dialog box
    '''     or does not select any entities, an empty collection is returned.
    ''' </returns>
    ''' <remarks>
    '''     The dialog box viewed by the user will be an instance of the ViewModelSelectionDialog class created using the
    '''     EntityLookupForm and EntityLookupDataSource properties of the current instance.
    ''' </remarks>
    Public Overloads Overrides Function LookupEntities(ByVal options As LookupOptions, ByVal parent As IWin32Window, ByVal initialSelections As System.Collections.Generic.IEnumerable(Of Pos.Entities.IReasonCode)) As System.Collections.ObjectModel.ReadOnlyCollection(Of Pos.Entities.IReasonCode)
        ' This overload always resets the type filter to Any, so a filter left over from an
        ' earlier call does not carry over.
        Return LookupEntities(options, parent, initialSelections, ReasonCodeTypes.Any)
    End Function

    ''' <summary>
    ''' Presents a modal dialog box to allow the user to select zero or more entities matching the specified options. Additional 
    ''' argument provides the ability to restrict the selectable list of entities based on ReasonCode type.
    ''' </summary>
    ''' <param name="options">
    '''     Options determining filter settings, sort order, data to display, etc.
    ''' </param>
    ''' <param name="parent">
    '''     Optional. The window that is the owner of the modal dialog box.
    '''     The default value is Nothing.
    ''' </param>
    ''' <param name="initialSelections">
    '''     Optional. A collection of entities that are initially selected in the dialog box.
    '''     The default value is Nothing.
    ''' </param>
    ''' <param name="reasonCodeTypeFilter">
    '''     Optional. Specifies a filter to restrict the list of selectable ReasonCodes to be based on 
    '''     the ReasonCode Type.
    ''' </param>
    ''' <returns>
    '''     Returns a read-only collection of entities the user selected. If the user cancels the dialog box
    '''     or does not select any entities, an empty collection is returned.
    ''' </returns>
    ''' <remarks>
    '''     The dialog box viewed by the user will be an instance of the ViewModelSelectionDialog class created using the
    '''     EntityLookupForm and EntityLookupDataSource properties of the current instance.
    ''' </remarks>
    Public Overloads Function LookupEntities(ByVal options As LookupOptions, ByVal parent As IWin32Window, ByVal initialSelections As System.Collections.Generic.IEnumerable(Of Pos.Entities.IReasonCode), ByVal reasonCodeTypeFilter As ReasonCodeTypes) As System.Collections.ObjectModel.ReadOnlyCollection(Of Pos.Entities.IReasonCode)
        ' The filter is kept in a field, not passed down, because the base lookup reads it
        ' through OnFilteringEntityLookupDataSource; it stays set after the call returns.
        m_ReasonCodeTypeFilter = reasonCodeTypeFilter
        Return MyBase.LookupEntities(options, parent, initialSelections)
    End Function

    ''' <summary>
    '''  Occurs when an event is raised by the editor's internal DataGridView control to give the editor a chance to 
    '''  indicate if the specified entity should be filtered out of the editor's EntityLookupDataSource.
    ''' </summary>
    ''' <param name="entity"></param>
    Protected Overrides Function OnFilteringEntityLookupDataSource(ByVal entity As Pos.Entities.IReasonCode) As Boolean
        ' Nothing always gives False.
        If entity Is Nothing Then Return False
        ' None gives False for every entity, whatever its type.
        If ReasonCodeTypeFilter = ReasonCodeTypes.None Then Return False
        ' When the Any flag is present, True is returned for every entity without looking at
        ' its Type.
        If (ReasonCodeTypeFilter And ReasonCodeTypes.Any) = ReasonCodeTypes.Any Then Return True
        ' Otherwise the result is whether the entity's type flag is among those set in the
        ' filter; for example, a filter of Drop Or Payout gives True for Drop and Payout
        ' entities only.
        Select Case entity.Type
            Case Pos.Entities.ReasonCodeType.AccountAdjustment
                Return (ReasonCodeTypeFilter And ReasonCodeTypes.AccountAdjustment) = ReasonCodeTypes.AccountAdjustment
            Case Pos.Entities.ReasonCodeType.CustomerDiscount
                Return (ReasonCodeTypeFilter And ReasonCodeTypes.CustomerDiscount) = ReasonCodeTypes.CustomerDiscount
            Case Pos.Entities.ReasonCodeType.Drop
                Return (ReasonCodeTypeFilter And ReasonCodeTypes.Drop) = ReasonCodeTypes.Drop
            Case Pos.Entities.ReasonCodeType.InventoryManualAdjustment
                Return (ReasonCodeTypeFilter And ReasonCodeTypes.InventoryManualAdjustment) = ReasonCodeTypes.InventoryManualAdjustment
            Case Pos.Entities.ReasonCodeType.InventoryTransferFromMainToOffline
                Return (ReasonCodeTypeFilter And ReasonCodeTypes.InventoryTransferFromMainToOffline) = ReasonCodeTypes.InventoryTransferFromMainToOffline
            Case Pos.Entities.ReasonCodeType.NoSale
                Return (ReasonCodeTypeFilter And ReasonCodeTypes.NoSale) = ReasonCodeTypes.NoSale
            Case Pos.Entities.ReasonCodeType.Payout
                Return (ReasonCodeTypeFilter And ReasonCodeTypes.Payout) = ReasonCodeTypes.Payout
            Case Pos.Entities.ReasonCodeType.ReturnToMainInventory
                Return (ReasonCodeTypeFilter And ReasonCodeTypes.ReturnToMainInventory) = ReasonCodeTypes.ReturnToMainInventory
            Case Pos.Entities.ReasonCodeType.ReturnToOfflineInventory
                Return (ReasonCodeTypeFilter And ReasonCodeTypes.ReturnToOfflineInventory) = ReasonCodeTypes.ReturnToOfflineInventory
            Case Pos.Entities.ReasonCodeType.TaxChange
                ' A type not listed here falls through and the function returns False, the
                ' Boolean default.
                Return (ReasonCodeTypeFilter And ReasonCodeTypes.TaxChange) = ReasonCodeTypes.TaxChange
        End Select
    End Function


    ''' <summary>
    ''' Raises the ValidatingReasonCode event.
    ''' </summary>
    ''' <param name="e"></param>
    Protected Overridable Sub OnValidatingReasonCode(ByVal e As ValidateEntityEventArgs(Of Pos.Entities.IReasonCode))
        If e Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(ValidateEntityEventArgs(Of Pos.Entities.IReasonCode)))
        With e
            ' The query compares against every other stored reason code; the entity's own row
            ' doesn't count.
            Dim reasonCodeId As Integer = .Entity.Id
            If (EditorDataContext.RetrieveDataLayer(Of Pos.Entities.IReasonCode).Any(Function(ReasonCode) ReasonCode.Code = .Entity.Code AndAlso ReasonCode.Id <> reasonCodeId)) Then
                'The Code should be unique; end validation
                Dim UserMessage As String = My.Resources.ReasonCodeMustBeUniqueError
                ' The message is owned by the properties form so it appears over the open
                ' dialog.
                RalvelixMessageBox.Show(ReasonCodePropertiesForm, UserMessage, ReasonCodePropertiesForm.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                ' Cancel stops the form from accepting the entity.
                .Cancel = True
            End If
        End With
    End Sub


#End Region

    '==========================================================================================
    ' End Public Overloaded Methods
    '==========================================================================================


#Region " Protected Overrides "

    Protected Overrides ReadOnly Property EntityLookupFormDataGridViewColumns() As System.Windows.Forms.DataGridViewColumn()
        Get
            Return EntityColumnManager.GenerateReasonCodeListColumns(False)
        End Get
    End Property

    Protected Overrides ReadOnly Property EntityLookupFormTitle() As String
        Get
            Return My.Resources.ReasonCodeLookup_Title
        End Get
    End Property

    Protected Overridable Overloads ReadOnly Property ReasonCodeTypeFilter() As ReasonCodeTypes
        Get
            Return m_ReasonCodeTypeFilter
        End Get
    End Property
    ''' <summary>
    ''' Defaults to None until a LookupEntities overload sets it.
    ''' </summary>
    Dim m_ReasonCodeTypeFilter As ReasonCodeTypes

    Protected Overrides ReadOnly Property SupportsCopying() As Boolean
        Get
            Return True
        End Get
    End Property

    Protected Overrides ReadOnly Property SupportsEditing() As Boolean
        Get
            Return True
        End Get
    End Property

#End Region

    '==========================================================================================
    ' END Protected Overrides
    '==========================================================================================


End Class
