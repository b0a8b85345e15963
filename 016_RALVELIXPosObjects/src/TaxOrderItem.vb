' Small child object that refers to a tax by ID and carries a flag for whether that tax shows on
' the receipt. The tax ID must not be negative, and this check is made both when the object is
' built and whenever TaxId is set. The constructor marks the object as a child, and changes pass
' through SetProperty.
Imports RALVELIX.Common.ExceptionHelper
Imports RALVELIX.Data


<Serializable()> _
Public Class TaxOrderItem : Inherits Data.BusinessObjectBase

#Region "Fields"
    Private m_DisplayOnReceipt As Boolean
    Private m_TaxID As Integer
#End Region

#Region "Constructors"
    Protected Friend Sub New( _
                ByVal taxId As Integer, _
                ByVal displayOnReceipt As Boolean)
        ' The negative check runs before any field is written, so a negative taxId is refused
        ' before the object holds data. Zero is accepted.
        If (taxId < 0) Then ThrowCannotBeNegativeArgumentOutOfRangeException("taxId")
        m_DisplayOnReceipt = displayOnReceipt
        m_TaxID = taxId

        Me.MarkAsChild()
    End Sub
#End Region

#Region "Instance Properties"
    Public Property DisplayOnReceipt() As Boolean
        Get
            Return m_DisplayOnReceipt
        End Get
        Set(ByVal value As Boolean)
            SetProperty(Of Boolean)("DisplayOnReceipt", m_DisplayOnReceipt, value)
        End Set
    End Property

    Public Property TaxId() As Integer
        Get
            Return m_TaxID
        End Get
        Set(ByVal value As Integer)
            ' Same guard as the constructor. It runs before SetProperty, so a negative value is
            ' refused without changing the stored id.
            If (value < 0) Then ThrowCannotBeNegativeArgumentOutOfRangeException("value")
            SetProperty(Of Integer)("TaxId", m_TaxID, value)
        End Set
    End Property

#End Region

End Class
