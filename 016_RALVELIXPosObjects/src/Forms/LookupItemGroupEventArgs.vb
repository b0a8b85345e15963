Imports RALVELIX.Data

Namespace Forms
''' <summary>
''' Passes the integer lookup ID to LookupByIdEventArgs, with IItemGroup as its second type
''' argument, and adds a group level.
''' </summary>
Public Class LookupItemGroupEventArgs
    Inherits LookupByIdEventArgs(Of Integer, IItemGroup)
#Region "Private Member Declarations"
    ''' <summary>
    ''' Set only in the constructor, so it is always zero or greater.
    ''' </summary>
    Private m_Level As Integer
#End Region

#Region "Constructors"
    Public Sub New(ByVal lookupID As Integer, ByVal groupLevel As Integer)
        MyBase.New(lookupID)
        ' A negative level is clamped, so -1 becomes 0. lookupID is passed on unchanged.
        If groupLevel < 0 Then
            groupLevel = 0
        End If

        m_Level = groupLevel
    End Sub
#End Region

#Region "Public Properties"
    ''' <summary>
    ''' A caller that passed -3 reads 0 here.
    ''' </summary>
    Public ReadOnly Property GroupLevel() As Integer
        Get
            Return m_Level
        End Get
    End Property
#End Region

End Class
End Namespace
