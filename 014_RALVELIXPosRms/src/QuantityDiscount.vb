' Maps one row of the dbo.QuantityDiscount table for LINQ to SQL. Each column is bound through a
' Column attribute to a private field. The public setters raise PropertyChanging before and
' PropertyChanged after each real change, so a DataContext can track edits. A row holds a
' description, an enum type, an odd-items flag and four tiers; each tier has a Float quantity, a
' base Money price and A, B and C Money prices. PrepareInstanceForUpdate fits Description to its
' column width before a submit. The database supplies Id and the rowversion, and IsNew reads Id to
' tell unsaved rows from stored ones.
Option Explicit On
Option Strict On

Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports RALVELIX.Common
Imports RALVELIX.Pos.Entities
Imports RALVELIX.Data

''' <summary>
''' The class name differs from nothing here, but the Table attribute is what binds it to
''' dbo.QuantityDiscount, so renaming the class does not move the table.
''' </summary>
<Table(Name:="dbo.QuantityDiscount")>
Public Class QuantityDiscount
    Implements INotifyPropertyChanging, INotifyPropertyChanged, IEntity, IQuantityDiscount
    ''' <summary>
    ''' One shared args instance with an empty property name is reused for every PropertyChanging
    ''' event. No allocation is made per change, and listeners are told only that some property is
    ''' about to change, not which one.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' HQId and Id have no setters, so this constructor and LINQ to SQL, which writes the Storage
    ''' fields directly when it loads or inserts a row, are the only code that gives them values. A
    ''' fresh instance starts with Id 0 and so counts as new.
    ''' </summary>
    Public Sub New()
        _HQID = 0
        _ID = 0
    End Sub

    ''' <summary>
    ''' Protected Friend and Shared, so only this assembly or subclasses can call it. A Nothing
    ''' instance is ignored. Truncate is given 30, the width of the NVarChar(30) Description column.
    ''' Going through the Description setter means a changed value raises the usual change events
    ''' and is tracked.
    ''' </summary>
    Protected Friend Shared Sub PrepareInstanceForUpdate(ByVal instance As QuantityDiscount)
        If instance Is Nothing Then Exit Sub
        With instance
            .Description = .Description.Truncate(30)
        End With
    End Sub

    ''' <summary>
    ''' Private but implementing IEntity.IsNew, so it is reachable only through an IEntity
    ''' reference. Example: a new instance has Id 0 and is new; after an insert the database
    ''' assigns, say, 17 through AutoSync, and it is no longer new.
    ''' </summary>
    Private ReadOnly Property IsNew As Boolean Implements IEntity.IsNew
        Get
            Return Me.Id = 0
        End Get
    End Property

#Region " Data properties "

    Private _Description As String

    ''' <summary>
    ''' Storage names the private field, so LINQ to SQL reads and writes _Description directly when
    ''' materializing rows and bypasses the setter and its events. CanBeNull False maps the NOT NULL
    ''' column.
    ''' </summary>
    <Column(Storage:="_Description", UpdateCheck:=UpdateCheck.Never, CanBeNull:=False, DbType:="NVarChar(30) NOT NULL")>
    Public Property Description As String Implements IQuantityDiscount.Description
        Get
            Return Me._Description
        End Get
        Set(ByVal value As String)
            ' The shared String.Equals copes with Nothing on either side and compares ordinally.
            ' Setting "abc" over "ABC" therefore counts as a change, while setting the same text
            ' again raises no events.
            If String.Equals(Me._Description, value) = False Then
                Me.SendPropertyChanging()
                Me._Description = value
                Me.SendPropertyChanged("Description")
            End If
        End Set
    End Property

    Private _HQID As Integer

    ''' <summary>
    ''' Read-only to callers. Its value comes only from the constructor default of 0 or from the
    ''' database through the Storage field.
    ''' </summary>
    <Column(Name:="HQID", Storage:="_HQID", UpdateCheck:=UpdateCheck.Never, DbType:="Int NOT NULL")>
    Public ReadOnly Property HQId As Integer Implements IQuantityDiscount.HQId
        Get
            Return Me._HQID
        End Get
    End Property

    Private _ID As Integer

    ''' <summary>
    ''' The identity primary key. IsDbGenerated keeps it out of inserts, and AutoSync OnInsert
    ''' copies the generated value back into _ID after the insert, which flips IsNew to False.
    ''' UpdateCheck Never, like every other column here, leaves concurrency checking to the
    ''' rowversion column alone.
    ''' </summary>
    <Column(Name:="ID", Storage:="_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsDbGenerated:=True, IsPrimaryKey:=True, UpdateCheck:=UpdateCheck.Never)>
    Public ReadOnly Property Id As Integer Implements IEntity.Id
        Get
            Return Me._ID
        End Get
    End Property

    Private _DiscountOddItems As Boolean

    <Column(Storage:="_DiscountOddItems", UpdateCheck:=UpdateCheck.Never, DbType:="Bit NOT NULL")>
    Public Property DiscountOddItems As Boolean Implements IQuantityDiscount.DiscountOddItems
        Get
            Return Me._DiscountOddItems
        End Get
        Set(ByVal value As Boolean)
            If Me._DiscountOddItems <> value Then
                Me.SendPropertyChanging()
                Me._DiscountOddItems = value
                Me.SendPropertyChanged("DiscountOddItems")
            End If
        End Set
    End Property

    Private _Quantity1 As Double

    ''' <summary>
    ''' The quantity columns are Float and map to Double, so tier quantities may be fractional,
    ''' while every price column is Money and maps to Decimal.
    ''' </summary>
    <Column(Storage:="_Quantity1", UpdateCheck:=UpdateCheck.Never, DbType:="Float NOT NULL")>
    Public Property Quantity1 As Double Implements IQuantityDiscount.Quantity1
        Get
            Return Me._Quantity1
        End Get
        Set(ByVal value As Double)
            ' Plain Double inequality. A NaN value never equals itself, so assigning NaN raises
            ' the change events on every set.
            If Me._Quantity1 <> value Then
                Me.SendPropertyChanging()
                Me._Quantity1 = value
                Me.SendPropertyChanged("Quantity1")
            End If
        End Set
    End Property

    Private _Price1 As Decimal

    <Column(Storage:="_Price1", UpdateCheck:=UpdateCheck.Never, DbType:="Money NOT NULL")>
    Public Property Price1 As Decimal Implements IQuantityDiscount.Price1
        Get
            Return Me._Price1
        End Get
        Set(ByVal value As Decimal)
            If Me._Price1 <> value Then
                Me.SendPropertyChanging()
                Me._Price1 = value
                Me.SendPropertyChanged("Price1")
            End If
        End Set
    End Property

    Private _Price1A As Decimal

    ''' <summary>
    ''' Each tier carries four prices (base, A, B and C) beside its quantity. Each price is set and
    ''' tracked on its own, and no setter relates them to each other.
    ''' </summary>
    <Column(Storage:="_Price1A", UpdateCheck:=UpdateCheck.Never, DbType:="Money NOT NULL")>
    Public Property Price1A As Decimal Implements IQuantityDiscount.Price1A
        Get
            Return Me._Price1A
        End Get
        Set(ByVal value As Decimal)
            If Me._Price1A <> value Then
                Me.SendPropertyChanging()
                Me._Price1A = value
                Me.SendPropertyChanged("Price1A")
            End If
        End Set
    End Property

    Private _Price1B As Decimal

    <Column(Storage:="_Price1B", UpdateCheck:=UpdateCheck.Never, DbType:="Money NOT NULL")>
    Public Property Price1B As Decimal Implements IQuantityDiscount.Price1B
        Get
            Return Me._Price1B
        End Get
        Set(ByVal value As Decimal)
            If Me._Price1B <> value Then
                Me.SendPropertyChanging()
                Me._Price1B = value
                Me.SendPropertyChanged("Price1B")
            End If
        End Set
    End Property

    Private _Price1C As Decimal

    <Column(Storage:="_Price1C", UpdateCheck:=UpdateCheck.Never, DbType:="Money NOT NULL")>
    Public Property Price1C As Decimal Implements IQuantityDiscount.Price1C
        Get
            Return Me._Price1C
        End Get
        Set(ByVal value As Decimal)
            If Me._Price1C <> value Then
                Me.SendPropertyChanging()
                Me._Price1C = value
                Me.SendPropertyChanged("Price1C")
            End If
        End Set
    End Property

    Private _Quantity2 As Double

    ''' <summary>
    ''' Tier 2 repeats the tier 1 layout. No setter checks that quantities rise from tier to tier,
    ''' so any ordering is left to callers.
    ''' </summary>
    <Column(Storage:="_Quantity2", UpdateCheck:=UpdateCheck.Never, DbType:="Float NOT NULL")>
    Public Property Quantity2 As Double Implements IQuantityDiscount.Quantity2
        Get
            Return Me._Quantity2
        End Get
        Set(ByVal value As Double)
            If Me._Quantity2 <> value Then
                Me.SendPropertyChanging()
                Me._Quantity2 = value
                Me.SendPropertyChanged("Quantity2")
            End If
        End Set
    End Property

    Private _Price2 As Decimal

    <Column(Storage:="_Price2", UpdateCheck:=UpdateCheck.Never, DbType:="Money NOT NULL")>
    Public Property Price2 As Decimal Implements IQuantityDiscount.Price2
        Get
            Return Me._Price2
        End Get
        Set(ByVal value As Decimal)
            If Me._Price2 <> value Then
                Me.SendPropertyChanging()
                Me._Price2 = value
                Me.SendPropertyChanged("Price2")
            End If
        End Set
    End Property

    Private _Price2A As Decimal

    <Column(Storage:="_Price2A", UpdateCheck:=UpdateCheck.Never, DbType:="Money NOT NULL")>
    Public Property Price2A As Decimal Implements IQuantityDiscount.Price2A
        Get
            Return Me._Price2A
        End Get
        Set(ByVal value As Decimal)
            If Me._Price2A <> value Then
                Me.SendPropertyChanging()
                Me._Price2A = value
                Me.SendPropertyChanged("Price2A")
            End If
        End Set
    End Property

    Private _Price2B As Decimal

    <Column(Storage:="_Price2B", UpdateCheck:=UpdateCheck.Never, DbType:="Money NOT NULL")>
    Public Property Price2B As Decimal Implements IQuantityDiscount.Price2B
        Get
            Return Me._Price2B
        End Get
        Set(ByVal value As Decimal)
            If Me._Price2B <> value Then
                Me.SendPropertyChanging()
                Me._Price2B = value
                Me.SendPropertyChanged("Price2B")
            End If
        End Set
    End Property

    Private _Price2C As Decimal

    <Column(Storage:="_Price2C", UpdateCheck:=UpdateCheck.Never, DbType:="Money NOT NULL")>
    Public Property Price2C As Decimal Implements IQuantityDiscount.Price2C
        Get
            Return Me._Price2C
        End Get
        Set(ByVal value As Decimal)
            If Me._Price2C <> value Then
                Me.SendPropertyChanging()
                Me._Price2C = value
                Me.SendPropertyChanged("Price2C")
            End If
        End Set
    End Property

    Private _Quantity3 As Double

    ''' <summary>
    ''' Tier 3 columns follow the same Float quantity and Money price pattern as tiers 1 and 2.
    ''' </summary>
    <Column(Storage:="_Quantity3", UpdateCheck:=UpdateCheck.Never, DbType:="Float NOT NULL")>
    Public Property Quantity3 As Double Implements IQuantityDiscount.Quantity3
        Get
            Return Me._Quantity3
        End Get
        Set(ByVal value As Double)
            If Me._Quantity3 <> value Then
                Me.SendPropertyChanging()
                Me._Quantity3 = value
                Me.SendPropertyChanged("Quantity3")
            End If
        End Set
    End Property

    Private _Price3 As Decimal

    <Column(Storage:="_Price3", UpdateCheck:=UpdateCheck.Never, DbType:="Money NOT NULL")>
    Public Property Price3 As Decimal Implements IQuantityDiscount.Price3
        Get
            Return Me._Price3
        End Get
        Set(ByVal value As Decimal)
            If Me._Price3 <> value Then
                Me.SendPropertyChanging()
                Me._Price3 = value
                Me.SendPropertyChanged("Price3")
            End If
        End Set
    End Property

    Private _Price3A As Decimal

    <Column(Storage:="_Price3A", UpdateCheck:=UpdateCheck.Never, DbType:="Money NOT NULL")>
    Public Property Price3A As Decimal Implements IQuantityDiscount.Price3A
        Get
            Return Me._Price3A
        End Get
        Set(ByVal value As Decimal)
            If Me._Price3A <> value Then
                Me.SendPropertyChanging()
                Me._Price3A = value
                Me.SendPropertyChanged("Price3A")
            End If
        End Set
    End Property

    Private _Price3B As Decimal

    <Column(Storage:="_Price3B", UpdateCheck:=UpdateCheck.Never, DbType:="Money NOT NULL")>
    Public Property Price3B As Decimal Implements IQuantityDiscount.Price3B
        Get
            Return Me._Price3B
        End Get
        Set(ByVal value As Decimal)
            If Me._Price3B <> value Then
                Me.SendPropertyChanging()
                Me._Price3B = value
                Me.SendPropertyChanged("Price3B")
            End If
        End Set
    End Property

    Private _Price3C As Decimal

    <Column(Storage:="_Price3C", UpdateCheck:=UpdateCheck.Never, DbType:="Money NOT NULL")>
    Public Property Price3C As Decimal Implements IQuantityDiscount.Price3C
        Get
            Return Me._Price3C
        End Get
        Set(ByVal value As Decimal)
            If Me._Price3C <> value Then
                Me.SendPropertyChanging()
                Me._Price3C = value
                Me.SendPropertyChanged("Price3C")
            End If
        End Set
    End Property

    Private _Quantity4 As Double

    ''' <summary>
    ''' Tier 4 is the last tier mapped; the table has no fifth set of columns here.
    ''' </summary>
    <Column(Storage:="_Quantity4", UpdateCheck:=UpdateCheck.Never, DbType:="Float NOT NULL")>
    Public Property Quantity4 As Double Implements IQuantityDiscount.Quantity4
        Get
            Return Me._Quantity4
        End Get
        Set(ByVal value As Double)
            If Me._Quantity4 <> value Then
                Me.SendPropertyChanging()
                Me._Quantity4 = value
                Me.SendPropertyChanged("Quantity4")
            End If
        End Set
    End Property

    Private _Price4 As Decimal

    <Column(Storage:="_Price4", UpdateCheck:=UpdateCheck.Never, DbType:="Money NOT NULL")>
    Public Property Price4 As Decimal Implements IQuantityDiscount.Price4
        Get
            Return Me._Price4
        End Get
        Set(ByVal value As Decimal)
            If Me._Price4 <> value Then
                Me.SendPropertyChanging()
                Me._Price4 = value
                Me.SendPropertyChanged("Price4")
            End If
        End Set
    End Property

    Private _Price4A As Decimal

    <Column(Storage:="_Price4A", UpdateCheck:=UpdateCheck.Never, DbType:="Money NOT NULL")>
    Public Property Price4A As Decimal Implements IQuantityDiscount.Price4A
        Get
            Return Me._Price4A
        End Get
        Set(ByVal value As Decimal)
            If Me._Price4A <> value Then
                Me.SendPropertyChanging()
                Me._Price4A = value
                Me.SendPropertyChanged("Price4A")
            End If
        End Set
    End Property

    Private _Price4B As Decimal

    <Column(Storage:="_Price4B", UpdateCheck:=UpdateCheck.Never, DbType:="Money NOT NULL")>
    Public Property Price4B As Decimal Implements IQuantityDiscount.Price4B
        Get
            Return Me._Price4B
        End Get
        Set(ByVal value As Decimal)
            If Me._Price4B <> value Then
                Me.SendPropertyChanging()
                Me._Price4B = value
                Me.SendPropertyChanged("Price4B")
            End If
        End Set
    End Property

    Private _Price4C As Decimal

    <Column(Storage:="_Price4C", UpdateCheck:=UpdateCheck.Never, DbType:="Money NOT NULL")>
    Public Property Price4C As Decimal Implements IQuantityDiscount.Price4C
        Get
            Return Me._Price4C
        End Get
        Set(ByVal value As Decimal)
            If Me._Price4C <> value Then
                Me.SendPropertyChanging()
                Me._Price4C = value
                Me.SendPropertyChanged("Price4C")
            End If
        End Set
    End Property

    Private _DBTimeStamp As Binary

    ''' <summary>
    ''' IsVersion makes this rowversion the optimistic concurrency token, so an update or delete
    ''' matches on it and fails with a conflict if another writer changed the row first. AutoSync
    ''' Always reloads it after each insert and update. The property is Private because only the
    ''' mapping needs it.
    ''' </summary>
    <Column(Storage:="_DBTimeStamp", DbType:="rowversion", AutoSync:=AutoSync.Always, IsDbGenerated:=True, CanBeNull:=True, UpdateCheck:=UpdateCheck.Never, IsVersion:=True)>
    Private Property DBTimeStamp As Binary
        Get
            Return Me._DBTimeStamp
        End Get
        Set(ByVal value As Binary)
            ' Object.Equals handles Nothing on either side before deferring to the value's own
            ' Equals, so loading the same version again raises no events.
            If Object.Equals(Me._DBTimeStamp, value) = False Then
                Me.SendPropertyChanging()
                Me._DBTimeStamp = value
                Me.SendPropertyChanged("DBTimeStamp")
            End If
        End Set
    End Property

    Private _Type As QuantityDiscountType

    ''' <summary>
    ''' The enum is stored as its Int value. A number read from the database that has no matching
    ''' enum member still loads, since enums accept any value of their base type.
    ''' </summary>
    <Column(Storage:="_Type", UpdateCheck:=UpdateCheck.Never, CanBeNull:=False, DbType:="Int NOT NULL")>
    Public Property Type As QuantityDiscountType Implements IQuantityDiscount.Type
        Get
            Return Me._Type
        End Get
        Set(ByVal value As QuantityDiscountType)
            ' Object.Equals boxes both enum values and compares their type and numeric value. The
            ' outcome matches a direct comparison.
            If Object.Equals(Me._Type, value) = False Then
                Me.SendPropertyChanging()
                Me._Type = value
                Me.SendPropertyChanged("Type")
            End If
        End Set
    End Property

#End Region

#Region " INotifyPropertyChanged "

    ''' <summary>
    ''' Events are declared in this form so VB creates the hidden PropertyChangingEvent and
    ''' PropertyChangedEvent fields, which the Send methods test.
    ''' </summary>
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Raised by each setter before the field changes, so a tracker can copy the original values
    ''' first. The field test skips the call when nothing is subscribed.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If Me.PropertyChangingEvent IsNot Nothing Then RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
    End Sub

    ''' <summary>
    ''' The name passed is the property's own name, for example "Price2A". The null test means a
    ''' PropertyChangedEventArgs is created only when someone is listening.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If Me.PropertyChangedEvent IsNot Nothing Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

#End Region

End Class
