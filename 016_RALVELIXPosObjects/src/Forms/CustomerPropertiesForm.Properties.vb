' Holds the customer editing form's validation and property layer. Assigning Customer moves the
' PropertyChanged handler to the new customer, records the account number it started with, and
' hands the customer to the base form as its data source. ValidateCustomer later pairs that
' recorded number with the customer in a validating event that listeners can cancel, after first
' taking the discount from its text box. HeadquartersMode and ReadOnly change control states only
' when their value actually changes. InitialTabPage maps the InitialPage setting to a tab.
#Region " Imports "

Imports System.ComponentModel
Imports RALVELIX.Common
Imports RALVELIX.Common.Forms
Imports RALVELIX.Data

#End Region

Namespace Forms
Partial Public Class CustomerPropertiesForm
    Inherits RALVELIX.Common.Forms.BindableFormInternal

#Region " Controls "

#End Region

#Region " Private Members "

#End Region

    Protected Overridable Function ValidateCustomer() As Boolean
        ' The discount box is read only when m_CustomerOptionTabInitialized is True; otherwise
        ' Customer.CurrentDiscount is left as it was.
        If m_CustomerOptionTabInitialized = True Then
            'validate discount
            Dim d As Single
            ' Percent signs are stripped before parsing, so "12.5%" yields 12.5, while text such
            ' as "abc" fails and takes the error path.
            Dim parsed As Boolean = Single.TryParse(rtxtDiscount.Text.Replace("%", String.Empty), d)
            If parsed = False Then
                Dim msg As String = String.Format(My.Application.Culture, My.Resources.ValueIsNotAValidDiscount, rtxtDiscount.Text)
                RalvelixMessageBox.Show(msg, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                ' The options tab is selected and the discount text is highlighted so the user
                ' lands on the bad entry.
                rtcMain.SelectTab(tpCustomerOptions)
                rtxtDiscount.SelectAll()
                rtxtDiscount.Focus()
                Return False
            End If
            ' The parsed discount is written before the event is raised, so validating handlers
            ' see the new value.
            Customer.CurrentDiscount = d
        End If

        'do other validation if any, and return result
        Dim validationArgs As New CustomerValidationEventArgs(Customer, m_OriginalAccountNumber)
        Me.OnValidatingCustomer(validationArgs)
        If (validationArgs Is Nothing) OrElse validationArgs.Cancel = True Then
            Return False
        End If

        Return True
    End Function

#Region " Protected Members "

    Protected ReadOnly Property InitialTabPage() As TabPage
        Get
            Select Case Me.InitialPage
                Case CustomerPropertiesFormPage.AccountingInformation
                    Return tpAccountInformation
                Case CustomerPropertiesFormPage.AdditionalInformation
                    Return tpAdditional
                Case CustomerPropertiesFormPage.CustomerOptions
                    Return tpCustomerOptions
                Case CustomerPropertiesFormPage.PurchaseHistory
                    Return tpPurchaseHistory
                Case CustomerPropertiesFormPage.ShippingInformation
                    Return tpShippingInformation
                ' Any page value not listed above opens the billing tab.
                Case Else
                    Return tpBillingInformation
            End Select
        End Get
    End Property
    Protected Overrides ReadOnly Property ParentBindingSource() As System.Windows.Forms.BindingSource
        Get
            Return bsCustomer
        End Get
    End Property
    Protected ReadOnly Property SelectedShipToAddress() As ShipToAddress
        Get
            Return TryCast(bsShippingAddresses.Current, ShipToAddress)
        End Get
    End Property

#End Region

#Region " Public Methods "

    Public Property Customer() As Customer
        Get
            Return TryCast(DataSource, Customer)
        End Get
        Set(ByVal value As Customer)
            ' Nothing is rejected by throwing through ExceptionHelper; assigning the current
            ' instance again returns early, so its handler is not attached twice.
            If value Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("Customer", GetType(Customer))

            If value Is Customer Then
                Return
            End If

            ' The handler is moved from the old customer to the new one, so only the bound
            ' customer raises Customer_PropertyChanged.
            If Customer IsNot Nothing Then RemoveHandler Customer.PropertyChanged, AddressOf Customer_PropertyChanged
            AddHandler value.PropertyChanged, AddressOf Customer_PropertyChanged

            ' A new customer records an empty original account number; a saved one records its
            ' current AccountNumber before any edits.
            If value.IsNew Then
                m_OriginalAccountNumber = String.Empty
            Else
                m_OriginalAccountNumber = value.AccountNumber
            End If
            MyBase.DataSource = value
        End Set
    End Property
    Public Overridable Property InitialPage() As CustomerPropertiesFormPage
        Get
            Return m_InitialPage
        End Get
        Set(ByVal value As CustomerPropertiesFormPage)
            m_InitialPage = value
        End Set
    End Property
    Public Property HeadquartersMode() As Boolean
        Get
            Return m_HeadquartersMode
        End Get
        Set(ByVal value As Boolean)
            ' In headquarters mode the account number becomes read-only, the global-customer box
            ' and remove button are disabled, and the sales-rep and cashier controls are hidden;
            ' turning it off reverses each setting.
            If value = Me.HeadquartersMode Then Return

            m_HeadquartersMode = value
            txtAccountNumber.ReadOnly = value
            chkGlobalCustomer.Enabled = value = False
            btnRemove.Enabled = value = False
            lblPrimarySalesRep.Visible = value = False
            txtPrimarySalesRep.Visible = value = False
            btnLookupSalesRep.Visible = value = False
            btnRemoveSalesRep.Visible = value = False
            lblPrimaryCashier.Visible = value = False
            txtPrimaryCashier.Visible = value = False
            btnLookupCashier.Visible = value = False
            btnRemoveCashier.Visible = value = False
        End Set
    End Property
    Public ReadOnly Property OriginalCustomerAccountNumber() As String
        Get
            Return m_OriginalAccountNumber
        End Get
    End Property
    Public Overridable Property PictureDirectory() As String
        Get
            ' An unset or empty directory falls back to the user's Personal folder.
            If String.IsNullOrEmpty(m_PictureDirectory) Then
                Return Environment.GetFolderPath(Environment.SpecialFolder.Personal)
            Else
                Return m_PictureDirectory
            End If
        End Get
        Set(ByVal value As String)
            ' Nothing is stored as an empty string, which the getter then treats as unset.
            If value Is Nothing Then value = String.Empty
            If value Is PictureDirectory Then Return

            m_PictureDirectory = value
        End Set
    End Property
    Public Property [ReadOnly]() As Boolean
        Get
            Return m_ReadOnly
        End Get
        Set(ByVal value As Boolean)
            If value = Me.ReadOnly Then Return

            If value = True Then
                MakeFormReadOnly()
            Else
                MakeFormReadWrite()
            End If

            ' The field changes only after MakeFormReadOnly or MakeFormReadWrite has run, so those
            ' methods still see the previous ReadOnly value.
            m_ReadOnly = value
        End Set
    End Property

#End Region

End Class
End Namespace
