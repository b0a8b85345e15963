' Stands in as an IItemTax placeholder that carries no data: no getter reflects a write, and every
' setter discards its argument. Code reads the BracketedNoneLabel resource, Description is empty,
' Id is 0, and the ten tax slots are Nothing. The properties with empty Get blocks fall back to
' their type's default value. Because nothing is stored, an instance needs no call order, and
' writes through the interface never take effect.
Imports System.ComponentModel
Imports RALVELIX.Pos.Entities

Public Class ItemTaxStub
    Implements IItemTax, System.ComponentModel.INotifyPropertyChanged
    ''' <summary>
    ''' Each read fetches the BracketedNoneLabel resource string, so a caller that sets Code and
    ''' reads it back gets that label, not the value it wrote.
    ''' </summary>
    Public Property Code() As String Implements ICode.Code
        Get
            Return My.Resources.BracketedNoneLabel
        End Get
        Set(ByVal value As String)

        End Set
    End Property

    ''' <summary>
    ''' Always empty; the setter drops the value, so a description written here is gone on the next
    ''' read.
    ''' </summary>
    Public Property Description() As String Implements INamed.Description
        Get
            Return String.Empty
        End Get
        Set(ByVal value As String)

        End Set
    End Property

    ''' <summary>
    ''' The empty Get block makes Visual Basic return the Integer default, so HQId reads as 0.
    ''' </summary>
    Public ReadOnly Property HQId() As Integer Implements RALVELIX.Pos.Entities.IHQEntity.HQId
        Get

        End Get
    End Property

    ''' <summary>
    ''' Like ShowOnReceipt02 through ShowOnReceipt10, the empty Get returns the Boolean default
    ''' False and the empty Set ignores its value, so no receipt flag can be switched on through
    ''' this object.
    ''' </summary>
    Public Property ShowOnReceipt01() As Boolean Implements RALVELIX.Pos.Entities.IItemTax.ShowOnReceipt01
        Get

        End Get
        Set(ByVal value As Boolean)

        End Set
    End Property

    Public Property ShowOnReceipt02() As Boolean Implements RALVELIX.Pos.Entities.IItemTax.ShowOnReceipt02
        Get

        End Get
        Set(ByVal value As Boolean)

        End Set
    End Property

    Public Property ShowOnReceipt03() As Boolean Implements RALVELIX.Pos.Entities.IItemTax.ShowOnReceipt03
        Get

        End Get
        Set(ByVal value As Boolean)

        End Set
    End Property

    Public Property ShowOnReceipt04() As Boolean Implements RALVELIX.Pos.Entities.IItemTax.ShowOnReceipt04
        Get

        End Get
        Set(ByVal value As Boolean)

        End Set
    End Property

    Public Property ShowOnReceipt05() As Boolean Implements RALVELIX.Pos.Entities.IItemTax.ShowOnReceipt05
        Get

        End Get
        Set(ByVal value As Boolean)

        End Set
    End Property

    Public Property ShowOnReceipt06() As Boolean Implements RALVELIX.Pos.Entities.IItemTax.ShowOnReceipt06
        Get

        End Get
        Set(ByVal value As Boolean)

        End Set
    End Property

    Public Property ShowOnReceipt07() As Boolean Implements RALVELIX.Pos.Entities.IItemTax.ShowOnReceipt07
        Get

        End Get
        Set(ByVal value As Boolean)

        End Set
    End Property

    Public Property ShowOnReceipt08() As Boolean Implements RALVELIX.Pos.Entities.IItemTax.ShowOnReceipt08
        Get

        End Get
        Set(ByVal value As Boolean)

        End Set
    End Property

    Public Property ShowOnReceipt09() As Boolean Implements RALVELIX.Pos.Entities.IItemTax.ShowOnReceipt09
        Get

        End Get
        Set(ByVal value As Boolean)

        End Set
    End Property

    Public Property ShowOnReceipt10() As Boolean Implements RALVELIX.Pos.Entities.IItemTax.ShowOnReceipt10
        Get

        End Get
        Set(ByVal value As Boolean)

        End Set
    End Property

    ''' <summary>
    ''' Tax01 through Tax10 all return Nothing and ignore assignments, so code walking the tax slots
    ''' of this placeholder must tolerate a null ITax in every slot.
    ''' </summary>
    Public Property Tax01() As RALVELIX.Pos.Entities.ITax Implements RALVELIX.Pos.Entities.IItemTax.Tax01
        Get
            Return Nothing
        End Get
        Set(ByVal value As RALVELIX.Pos.Entities.ITax)

        End Set
    End Property

    Public Property Tax02() As RALVELIX.Pos.Entities.ITax Implements RALVELIX.Pos.Entities.IItemTax.Tax02
        Get
            Return Nothing
        End Get
        Set(ByVal value As RALVELIX.Pos.Entities.ITax)

        End Set
    End Property

    Public Property Tax03() As RALVELIX.Pos.Entities.ITax Implements RALVELIX.Pos.Entities.IItemTax.Tax03
        Get
            Return Nothing
        End Get
        Set(ByVal value As RALVELIX.Pos.Entities.ITax)

        End Set
    End Property

    Public Property Tax04() As RALVELIX.Pos.Entities.ITax Implements RALVELIX.Pos.Entities.IItemTax.Tax04
        Get
            Return Nothing
        End Get
        Set(ByVal value As RALVELIX.Pos.Entities.ITax)

        End Set
    End Property

    Public Property Tax05() As RALVELIX.Pos.Entities.ITax Implements RALVELIX.Pos.Entities.IItemTax.Tax05
        Get
            Return Nothing
        End Get
        Set(ByVal value As RALVELIX.Pos.Entities.ITax)

        End Set
    End Property

    Public Property Tax06() As RALVELIX.Pos.Entities.ITax Implements RALVELIX.Pos.Entities.IItemTax.Tax06
        Get
            Return Nothing
        End Get
        Set(ByVal value As RALVELIX.Pos.Entities.ITax)

        End Set
    End Property

    Public Property Tax07() As RALVELIX.Pos.Entities.ITax Implements RALVELIX.Pos.Entities.IItemTax.Tax07
        Get
            Return Nothing
        End Get
        Set(ByVal value As RALVELIX.Pos.Entities.ITax)

        End Set
    End Property

    Public Property Tax08() As RALVELIX.Pos.Entities.ITax Implements RALVELIX.Pos.Entities.IItemTax.Tax08
        Get
            Return Nothing
        End Get
        Set(ByVal value As RALVELIX.Pos.Entities.ITax)

        End Set
    End Property

    Public Property Tax09() As RALVELIX.Pos.Entities.ITax Implements RALVELIX.Pos.Entities.IItemTax.Tax09
        Get
            Return Nothing
        End Get
        Set(ByVal value As RALVELIX.Pos.Entities.ITax)

        End Set
    End Property

    Public Property Tax10() As RALVELIX.Pos.Entities.ITax Implements RALVELIX.Pos.Entities.IItemTax.Tax10
        Get
            Return Nothing
        End Get
        Set(ByVal value As RALVELIX.Pos.Entities.ITax)

        End Set
    End Property

    ''' <summary>
    ''' With an empty Get, this returns the enum default: the TaxComputationType value whose
    ''' underlying number is 0. Assignments are discarded.
    ''' </summary>
    Public Property TaxComputation() As RALVELIX.Pos.Entities.TaxComputationType Implements RALVELIX.Pos.Entities.IItemTax.TaxComputation
        Get

        End Get
        Set(ByVal value As RALVELIX.Pos.Entities.TaxComputationType)

        End Set
    End Property

    ''' <summary>
    ''' Fixed at 0 for every instance, so Id alone cannot tell one placeholder from another.
    ''' </summary>
    Public ReadOnly Property Id() As Integer Implements RALVELIX.Pos.Entities.IEntity.Id
        Get
            Return 0
        End Get
    End Property

    ''' <summary>
    ''' Satisfies INotifyPropertyChanged, but nothing in this class raises it, so bound listeners
    ''' receive no notifications; this matches values that never change.
    ''' </summary>
    Public Event PropertyChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs) Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' The empty Get returns False, so this placeholder never reports itself as new.
    ''' </summary>
    Public ReadOnly Property IsNew() As Boolean Implements RALVELIX.Pos.Entities.IEntity.IsNew
        Get

        End Get
    End Property
End Class
