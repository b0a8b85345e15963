' Links an item ID to the ID of a substitute item. The public constructor copies the given item's
' ID, leaves the substitute ID at 0 and calls MarkNew. Only SubstituteItemId can change after
' construction.
Imports RALVELIX.Data
Imports RALVELIX.Common

''' <summary>
''' Represents a substitution product for Item.
''' </summary>
<Serializable()> _
Public Class ItemSubstitution
    Inherits BusinessObjectBase(Of ItemSubstitution)

#Region " Private Fields "
    Private m_ID As Integer
    Private m_ItemID As Integer
    Private m_SubstituteItemID As Integer
#End Region

#Region " Constructors "
    ''' <summary>
    ''' Initializes an ItemSubstitution object.
    ''' </summary>
    Protected Friend Sub New(ByVal id As Integer, ByVal itemId As Integer, ByVal substituteItemId As Integer)
        m_ID = id
        m_ItemID = itemId
        m_SubstituteItemID = substituteItemId
    End Sub

    ''' <summary>
    ''' Initializes a new ItemSubstitution object that is marked as new.
    ''' </summary>
    Public Sub New(ByVal item As Item)
        ' item.ID is read with no null check, so passing Nothing throws a NullReferenceException.
        MyClass.New(0, item.ID, 0)

        MarkNew()
    End Sub
#End Region

#Region " Base Method Overrides "
    ''' <summary>
    ''' No AddBusinessRules override exists here, so a SubstituteItemId of 0 or one equal to ItemId
    ''' raises no broken rule.
    ''' </summary>
    Public Overrides Function GetIdValue() As Integer
        Return ID
    End Function
#End Region

#Region " Public Properties "
    Public Overridable ReadOnly Property Id() As Integer
        Get
            Return m_ID
        End Get
    End Property

    Public Overridable ReadOnly Property ItemId() As Integer
        Get
            Return m_ItemID
        End Get
    End Property

    Public Overridable Property SubstituteItemId() As Integer
        Get
            Return m_SubstituteItemID
        End Get
        Set(ByVal value As Integer)
            SetProperty(Of Integer)("SubstituteItemId", m_SubstituteItemID, value)
        End Set
    End Property
#End Region
End Class
