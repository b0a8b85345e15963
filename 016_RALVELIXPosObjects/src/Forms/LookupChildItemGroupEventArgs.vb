' Carries a lookup request for a child item group: the lookup ID is passed to the base class,
' while the parent group ID and group level are kept here, with neither allowed to be negative.
Imports RALVELIX.Data

Namespace Forms
Public Class LookupChildItemGroupEventArgs
    Inherits LookupByIdEventArgs(Of Integer, IChildItemGroup)
#Region "Private Member Declarations"
    Private m_Level As Integer
    Private m_ParentGroupID As Integer
#End Region

#Region "Constructors"
    Public Sub New(ByVal lookupID As Integer, ByVal parentGroupID As Integer, ByVal groupLevel As Integer)
        MyBase.New(lookupID)
        ' Negative inputs are clamped to 0 before storing, so a level of -2 is stored as 0, and so
        ' is a parent group ID of -5.
        If groupLevel < 0 Then
            groupLevel = 0
        End If

        If parentGroupID < 0 Then
            parentGroupID = 0
        End If

        m_Level = groupLevel
        m_ParentGroupID = parentGroupID
    End Sub
#End Region

#Region "Public Properties"
    Public ReadOnly Property GroupLevel() As Integer
        Get
            Return m_Level
        End Get
    End Property

    Public ReadOnly Property ParentGroupID() As Integer
        Get
            Return m_ParentGroupID
        End Get
    End Property
#End Region

End Class
End Namespace
