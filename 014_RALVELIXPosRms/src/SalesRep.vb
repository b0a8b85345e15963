' Adds the domain interfaces to the mapped SalesRep entity and prepares an instance before it is
' written. PrepareInstanceForUpdate shortens each string property to its column's NVarChar size
' and stamps LastUpdated. The interface members only forward to the mapped properties, so writes
' through the interface still go through the change-notifying setters. The file also declares the
' shared empty PropertyChangingEventArgs that SendPropertyChanging raises.
Imports RALVELIX.Common
Imports RALVELIX.Pos.Entities
Imports System.ComponentModel

Partial Public Class SalesRep
    Implements IEntity, ISalesRep

    ''' <summary>
    ''' Callers pass the timestamp in, so every instance prepared in one batch can carry the same
    ''' LastUpdated value.
    ''' </summary>
    Protected Friend Shared Sub PrepareInstanceForUpdate(ByVal instance As SalesRep, ByVal currentDateTime As DateTime)
        ' A Nothing instance is ignored rather than raising an error.
        If instance Is Nothing Then Exit Sub

        With instance
            ' Each Truncate length matches the NVarChar size in the column mapping: 255 for
            ' EmailAddress, 30 for Name, 10 for Number and 30 for Telephone.
            .EmailAddress = .EmailAddress.Truncate(255)
            ' LastUpdated has no setter, so the field is written directly, and it is rewritten on
            ' every call whether or not anything else changed.
            ._LastUpdated = currentDateTime ' Always update at row level.
            .Name = .Name.Truncate(30)
            .Number = .Number.Truncate(10)
            .PhoneNumber = .PhoneNumber.Truncate(30)
        End With
    End Sub

#Region " IEntity Implementation "

    ''' <summary>
    ''' True until an insert fills Id from the identity column through AutoSync.OnInsert.
    ''' </summary>
    ReadOnly Property IsNew() As Boolean Implements IEntity.IsNew
        Get
            Return Id = 0
        End Get
    End Property

#End Region

#Region " ISalesRep Implementation "

    Private Property ISalesRep_EmailAddress() As String Implements ISalesRep.EmailAddress
        Get
            Return EmailAddress
        End Get
        Set(ByVal value As String)
            EmailAddress = value
        End Set
    End Property

    Private Property ISalesRep_FixedRate() As Decimal Implements ISalesRep.FixedRate
        Get
            Return FixedRate
        End Get
        Set(ByVal value As Decimal)
            FixedRate = value
        End Set
    End Property

    ''' <summary>
    ''' Read-only through the interface; StoreId below is likewise read-only here even though the
    ''' class property has a public setter.
    ''' </summary>
    Private ReadOnly Property ISalesRep_HQId() As Integer Implements ISalesRep.HQId
        Get
            Return HQId
        End Get
    End Property

    Private ReadOnly Property IEntity_Id() As Integer Implements IEntity.Id
        Get
            Return Id
        End Get
    End Property

    Private ReadOnly Property ISalesRep_LastUpdated() As DateTime Implements ISalesRep.LastUpdated
        Get
            Return LastUpdated
        End Get
    End Property

    Private Property ISalesRep_Name() As String Implements ISalesRep.Name
        Get
            Return Name
        End Get
        Set(ByVal value As String)
            Name = value
        End Set
    End Property

    Private Property ISalesRep_Number() As String Implements ISalesRep.Number
        Get
            Return Number
        End Get
        Set(ByVal value As String)
            Number = value
        End Set
    End Property

    Private Property ISalesRep_PercentOfProfit() As Single Implements ISalesRep.PercentOfProfit
        Get
            Return PercentOfProfit
        End Get
        Set(ByVal value As Single)
            PercentOfProfit = value
        End Set
    End Property

    Private Property ISalesRep_PercentOfSale() As Single Implements ISalesRep.PercentOfSale
        Get
            Return PercentOfSale
        End Get
        Set(ByVal value As Single)
            PercentOfSale = value
        End Set
    End Property

    Private Property ISalesRep_PhoneNumber() As String Implements ISalesRep.PhoneNumber
        Get
            Return PhoneNumber
        End Get
        Set(ByVal value As String)
            PhoneNumber = value
        End Set
    End Property

    Private ReadOnly Property ISalesRep_StoreId() As Integer Implements ISalesRep.StoreId
        Get
            Return StoreId
        End Get
    End Property

#End Region

#Region " Notification Events "

#Region " Private Fields "

    ''' <summary>
    ''' A single instance shared by all SalesRep objects, passed to every PropertyChanging raise.
    ''' </summary>
    Private Shared emptyChangingEventArgs As New PropertyChangingEventArgs(String.Empty)

#End Region

#End Region

End Class
