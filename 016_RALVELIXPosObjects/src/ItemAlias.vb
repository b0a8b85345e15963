' Holds one alternate code string tied to an item by item ID, validated as required and at most 25
' characters. The id/itemId constructor fills fields directly; the itemId/alias constructor chains
' to it with id 0, stores the alias and calls MarkNew. ItemAliasCollection.InsertItem calls
' SetItemId with its owner's ID, so an alias takes its owner's ID when it is inserted.
Imports RALVELIX.Data
Imports RALVELIX.Data.Validation
Imports RALVELIX.Common
Imports RALVELIX.Common.ExceptionHelper

''' <summary>
''' Represents an alternate lookup code for an item.
''' </summary>
<Serializable()> _
Public Class ItemAlias
    Inherits BusinessObjectBase(Of ItemAlias)

#Region " Private Fields "
    Private m_Alias As String
    Private m_ID As Integer
    Private m_ItemID As Integer
#End Region

#Region " Constructors "
    ''' <summary>
    ''' Initializes an ItemAlias object.
    ''' </summary>
    Protected Friend Sub New(ByVal id As Integer, ByVal itemId As Integer)
        m_Alias = String.Empty
        m_ID = id
        m_ItemID = itemId
    End Sub

    ''' <summary>
    ''' Initializes a new ItemAlias object.
    ''' </summary>
    Protected Friend Sub New(ByVal itemId As Integer, ByVal [alias] As String)
        Me.New(0, itemId)

        ' A Nothing alias is stored as an empty string, so the StringRequired rule reports it
        ' instead of the getter returning Nothing.
        If [alias] Is Nothing Then [alias] = String.Empty
        m_Alias = [alias]
        MarkNew()
    End Sub
#End Region

#Region " Base Method Overrides "
    Protected Overrides Sub AddBusinessRules()
        ' The rule name "Alias" must match the name passed to SetProperty in the setter.
        ValidationRules.AddRule(AddressOf CommonRules.StringRequired, "Alias")
        ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, New MaxLengthRuleArgs("Alias", 25))
    End Sub

    Public Overrides Function GetIdValue() As Integer
        Return ID
    End Function
#End Region

#Region " Internal Methods "
    Protected Friend Overridable Sub SetItemId(ByVal itemId As Integer)
        m_ItemID = itemId
    End Sub
#End Region

    Public Overrides Function ToString() As String
        ' ToString returns the alias text, which can be empty.
        Return Me.Alias
    End Function

#Region " Public Properties "
    Public Property [Alias]() As String
        Get
            Return m_Alias
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then value = String.Empty
            SetProperty(Of String)("Alias", m_Alias, value)
        End Set
    End Property

    Public ReadOnly Property Id() As Integer
        Get
            Return m_ID
        End Get
    End Property

    Public ReadOnly Property ItemId() As Integer
        Get
            Return m_ItemID
        End Get
    End Property
#End Region
End Class
