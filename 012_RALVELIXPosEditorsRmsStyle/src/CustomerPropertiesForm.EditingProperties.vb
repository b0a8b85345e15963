' Adds two editing locks and a current ship-to accessor to the customer properties form. Each lock
' setter returns early when the value is unchanged. Otherwise it stores the flag and refreshes the
' matching control. SelectedShipTo reads whatever item the ship-to binding source currently points
' at.
Imports RALVELIX.Common.Forms
Imports RALVELIX.Pos.Entities

Partial Public Class CustomerPropertiesForm
    Inherits RalvelixForm

    Public Property PreventAccountNumberEditing() As Boolean
        Get
            Return Me.m_PreventAccountNumberEditing
        End Get
        Set(ByVal Value As Boolean)
            ' Comparing against the getter means the control is refreshed only on a real change.
            If Value = Me.PreventAccountNumberEditing Then
                Exit Property
            End If
            Me.m_PreventAccountNumberEditing = Value
            Me.UpdateAccountNumberTextBox()
        End Set
    End Property

    Public Property PreventGlobalCustomerStatusEditing() As Boolean
        Get
            Return Me.m_PreventGlobalCustomerStatusEditing
        End Get
        Set(ByVal Value As Boolean)
            If Value = Me.PreventGlobalCustomerStatusEditing Then
                Exit Property
            End If
            Me.m_PreventGlobalCustomerStatusEditing = Value
            Me.UpdateGlobalCustomerCheckBox()
        End Set
    End Property

    Protected ReadOnly Property SelectedShipTo() As IShipTo
        Get
            ' TryCast yields Nothing when there is no current row or the row is not an IShipTo.
            Return TryCast(Me.bsShipTo.Current, IShipTo)
        End Get
    End Property

End Class
