' Maps one row of the dbo.ShippingService table to an object that LINQ to SQL can load, track and
' save: a name, a code, a carrier key, two flags and fifteen numbered Value/Charge pairs, plus a
' database-managed identity, row version, HQId and last-update stamp. Every public setter compares
' the new value with the stored one and, only on a real change, raises PropertyChanging before
' writing its field and PropertyChanged after it, which is how the data context learns which
' columns to update. The IShippingService and IEntity members are private explicit implementations
' that forward to these public properties, so callers going through the interfaces get the same
' tracking. The ShippingCarrier association keeps three things in step when a carrier is assigned:
' the EntityRef, the CarrierID key and the carrier's ShippingServices collection.
' PrepareInstanceForUpdate is the pre-save step that clamps Code and Name to their column lengths
' and stamps LastUpdated.
Imports RALVELIX.Common
Imports RALVELIX.Pos.Entities
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

''' <summary>
''' The Table attribute binds the class to dbo.ShippingService; because every Column below uses
''' UpdateCheck.Never and DBTimeStamp is marked IsVersion, conflicts on update are detected through
''' the rowversion alone, not by comparing each column's original value.
''' </summary>
<Table(Name:="dbo.ShippingService")> _
Public Class ShippingService
    Implements IShippingService, INotifyPropertyChanging, INotifyPropertyChanged

#Region " Properties "

    ''' <summary>
    ''' Zero marks an unsaved instance: IsNew tests for it, and the database assigns the real
    ''' identity on insert, which LINQ to SQL copies back into this field through the Storage
    ''' mapping because Id has no setter.
    ''' </summary>
    Private _ID As Integer = 0

    ''' <summary>
    ''' Foreign key to the carrier row; the ShippingCarrier setter writes this field directly, so
    ''' moving a service to another carrier keeps key and reference in step without going through
    ''' the CarrierId setter.
    ''' </summary>
    Private _CarrierID As Integer
    ''' <summary>
    ''' Capped at 50 characters by PrepareInstanceForUpdate to fit its NVarChar(50) column; values
    ''' assigned between saves are stored as given.
    ''' </summary>
    Private _Name As String
    ''' <summary>
    ''' The class stores these two flags and the pairs below and exposes them, but computes nothing
    ''' from them.
    ''' </summary>
    Private _ChargeByWeight As Boolean
    Private _Interpolate As Boolean
    ''' <summary>
    ''' Fifteen positional pairs follow, each a Double Value mapped to a Float column matched with a
    ''' Decimal Charge mapped to a Money column of the same index; adding a sixteenth pair would
    ''' need a field, a mapped property, an interface member and a forwarding property, as each
    ''' existing pair has.
    ''' </summary>
    Private _Value1 As Double
    ''' <summary>
    ''' Decimal keeps amounts as exact decimal fractions, matching the Money column, whereas the
    ''' paired Value fields are binary Doubles.
    ''' </summary>
    Private _Charge1 As Decimal
    Private _Value2 As Double
    Private _Charge2 As Decimal
    Private _Value3 As Double
    Private _Charge3 As Decimal
    Private _Value4 As Double
    Private _Charge4 As Decimal
    Private _Value5 As Double
    Private _Charge5 As Decimal
    Private _Value6 As Double
    Private _Charge6 As Decimal
    Private _Value7 As Double
    Private _Charge7 As Decimal
    Private _Value8 As Double
    Private _Charge8 As Decimal
    Private _Value9 As Double
    Private _Charge9 As Decimal
    Private _Value10 As Double
    Private _Charge10 As Decimal
    Private _Value11 As Double
    Private _Charge11 As Decimal
    Private _Value12 As Double
    Private _Charge12 As Decimal
    Private _Value13 As Double
    Private _Charge13 As Decimal
    Private _Value14 As Double
    Private _Charge14 As Decimal
    Private _Value15 As Double
    Private _Charge15 As Decimal
    ''' <summary>
    ''' Starts as Nothing, so a new instance carries no stamp until PrepareInstanceForUpdate assigns
    ''' one; the DateTime column allows NULL, so an unstamped row can still be saved.
    ''' </summary>
    Private _LastUpdated As DateTime? = Nothing
    ''' <summary>
    ''' Row version owned by the database: IsDbGenerated with AutoSync.Always makes LINQ to SQL
    ''' refresh it after every insert and update, and its original value is what the update's
    ''' concurrency check compares.
    ''' </summary>
    Private _DBTimeStamp As System.Data.Linq.Binary
    ''' <summary>
    ''' Read-only and with no writer in this class apart from the mapping, so new instances keep 0
    ''' and loaded rows receive the stored value through Storage.
    ''' </summary>
    Private _HQID As Integer = 0
    ''' <summary>
    ''' Capped at 17 characters by PrepareInstanceForUpdate, the size of its NVarChar(17) column.
    ''' </summary>
    Private _Code As String

    ''' <summary>
    ''' Prepares the instance by truncating text fields and assigning the update stamp.
    ''' </summary>
    Protected Friend Shared Sub PrepareInstanceForUpdate(instance As ShippingService, currentDateTime As DateTime)
        ' A Nothing instance is ignored rather than raising an error, so callers may pass a lookup
        ' result straight in.
        If instance Is Nothing Then Return


        ' The With block applies all three changes to the same instance; each assignment touches a
        ' different member, so their order does not alter the final values.
        With instance
            ' Assigning through the Code property rather than the field means a change caused by
            ' truncation raises both notifications and is tracked for the save; if Truncate
            ' returns a string equal to the current one, the setter's equality guard raises
            ' nothing.
            .Code = .Code.Truncate(17)

            ' Written to the field because LastUpdated has no setter; unlike Code and Name, this
            ' assignment raises no PropertyChanging or PropertyChanged event.
            ._LastUpdated = currentDateTime
            ' Same clamping as Code, using 50 to match the NVarChar(50) size declared on Name.
            .Name = .Name.Truncate(50)
        End With
    End Sub

#End Region

#Region " Navigation Properties "

    ''' <summary>
    ''' Callers holding an IShippingService get and set the carrier as IShippingCarrier, while the
    ''' class itself works with the concrete ShippingCarrier that the LINQ association requires.
    ''' </summary>
    Private Property Carrier As IShippingCarrier Implements IShippingService.Carrier
        Get
            ' Reading goes through ShippingCarrier, so it can trigger the same deferred load of
            ' the carrier as a direct read would.
            Return Me.ShippingCarrier
        End Get
        Set(ByVal value As IShippingCarrier)
            ' TryCast yields Nothing for any IShippingCarrier that is not a ShippingCarrier, so
            ' such a value detaches the current carrier, sets CarrierID to 0 and, because the
            ' association has DeleteOnNull, marks this service for deletion at the next submit.
            Me.ShippingCarrier = TryCast(value, ShippingCarrier)
        End Set
    End Property

#End Region

#Region " IShippingService Implementation "


    ''' <summary>
    ''' Gets or sets the Charge1 value
    ''' </summary>
    Private Property Charge1_Shipping() As Decimal Implements IShippingService.Charge1
        Get
            ' Each interface property in this region forwards to the public property of the same
            ' name, so writes made through IShippingService pass the same equality guard and
            ' change notifications as direct writes.
            Return Me.Charge1
        End Get
        Set(ByVal value As Decimal)
            Me.Charge1 = value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the Charge10 value
    ''' </summary>
    Private Property Charge10_Shipping() As Decimal Implements IShippingService.Charge10
        Get
            Return Me.Charge10
        End Get
        Set(ByVal value As Decimal)
            Me.Charge10 = value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the Charge11 value
    ''' </summary>
    Private Property Charge11_Shipping() As Decimal Implements IShippingService.Charge11
        Get
            Return Me.Charge11
        End Get
        Set(ByVal value As Decimal)
            Me.Charge11 = value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the Charge12 value
    ''' </summary>
    Private Property Charge12_Shipping() As Decimal Implements IShippingService.Charge12
        Get
            Return Me.Charge12
        End Get
        Set(ByVal value As Decimal)
            Me.Charge12 = value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the Charge13 value
    ''' </summary>
    Private Property Charge13_Shipping() As Decimal Implements IShippingService.Charge13
        Get
            Return Me.Charge13
        End Get
        Set(ByVal value As Decimal)
            Me.Charge13 = value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the Charge14 value
    ''' </summary>
    Private Property Charge14_Shipping() As Decimal Implements IShippingService.Charge14
        Get
            Return Me.Charge14
        End Get
        Set(ByVal value As Decimal)
            Me.Charge14 = value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the Charge15 value
    ''' </summary>
    Private Property Charge15_Shipping() As Decimal Implements IShippingService.Charge15
        Get
            Return Me.Charge15
        End Get
        Set(ByVal value As Decimal)
            Me.Charge15 = value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the Charge2 value
    ''' </summary>
    Private Property Charge2_Shipping() As Decimal Implements IShippingService.Charge2
        Get
            Return Me.Charge2
        End Get
        Set(ByVal value As Decimal)
            Me.Charge2 = value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the Charge3 value
    ''' </summary>
    Private Property Charge3_Shipping() As Decimal Implements IShippingService.Charge3
        Get
            Return Me.Charge3
        End Get
        Set(ByVal value As Decimal)
            Me.Charge3 = value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the Charge4 value
    ''' </summary>
    Private Property Charge4_Shipping() As Decimal Implements IShippingService.Charge4
        Get
            Return Me.Charge4
        End Get
        Set(ByVal value As Decimal)
            Me.Charge4 = value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the Charge5 value
    ''' </summary>
    Private Property Charge5_Shipping() As Decimal Implements IShippingService.Charge5
        Get
            Return Me.Charge5
        End Get
        Set(ByVal value As Decimal)
            Me.Charge5 = value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the Charge6 value
    ''' </summary>
    Private Property Charge6_Shipping() As Decimal Implements IShippingService.Charge6
        Get
            Return Me.Charge6
        End Get
        Set(ByVal value As Decimal)
            Me.Charge6 = value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the Charge7 value
    ''' </summary>
    Private Property Charge7_Shipping() As Decimal Implements IShippingService.Charge7
        Get
            Return Me.Charge7
        End Get
        Set(ByVal value As Decimal)
            Me.Charge7 = value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the Charge8 value
    ''' </summary>
    Private Property Charge8_Shipping() As Decimal Implements IShippingService.Charge8
        Get
            Return Me.Charge8
        End Get
        Set(ByVal value As Decimal)
            Me.Charge8 = value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the Charge9 value
    ''' </summary>
    Private Property Charge9_Shipping() As Decimal Implements IShippingService.Charge9
        Get
            Return Me.Charge9
        End Get
        Set(ByVal value As Decimal)
            Me.Charge9 = value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the ChargeByWeight value
    ''' </summary>
    Private Property ChargeByWeight_Shipping() As Boolean Implements IShippingService.ChargeByWeight
        Get
            Return Me.ChargeByWeight
        End Get
        Set(ByVal value As Boolean)
            Me.ChargeByWeight = value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the Code value
    ''' </summary>
    Private Property Code_Shipping() As String Implements IShippingService.Code
        Get
            Return Me.Code
        End Get
        Set(ByVal value As String)
            ' Code and Name set through the interface are stored untruncated, exactly as the
            ' public setters store them; only PrepareInstanceForUpdate shortens them.
            Me.Code = value
        End Set
    End Property

    ''' <summary>
    ''' Gets the HQId value
    ''' </summary>
    Private ReadOnly Property HqId_Shipping() As Integer Implements IShippingService.HQId
        Get
            ' The interface offers no setter, matching the read-only HQId property, so interface
            ' callers cannot alter the value.
            Return Me.HQId
        End Get
    End Property

    ''' <summary>
    ''' Gets or sets the Interpolate value
    ''' </summary>
    Private Property Interpolate_Shipping() As Boolean Implements IShippingService.Interpolate
        Get
            Return Me.Interpolate
        End Get
        Set(ByVal value As Boolean)
            Me.Interpolate = value
        End Set
    End Property

    ''' <summary>
    ''' Gets the LastUpdated value
    ''' </summary>
    Private ReadOnly Property LastUpdated_Shipping() As DateTime? Implements IShippingService.LastUpdated
        Get
            ' Returns Nothing for an instance that PrepareInstanceForUpdate has never stamped and
            ' that was not loaded with a stored value.
            Return Me.LastUpdated
        End Get
    End Property

    ''' <summary>
    ''' Gets or sets the Name value
    ''' </summary>
    Private Property Name_Shipping() As String Implements IShippingService.Name
        Get
            Return Me.Name
        End Get
        Set(ByVal value As String)
            Me.Name = value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the Value1 value
    ''' </summary>
    Private Property Value1_Shipping() As Double Implements IShippingService.Value1
        Get
            ' Value members carry Double while Charge members carry Decimal; conversions between
            ' them happen outside this class, if at all.
            Return Me.Value1
        End Get
        Set(ByVal value As Double)
            Me.Value1 = value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the Value2 value
    ''' </summary>
    Private Property Value2_Shipping() As Double Implements IShippingService.Value2
        Get
            Return Me.Value2
        End Get
        Set(ByVal value As Double)
            Me.Value2 = value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the Value3 value
    ''' </summary>
    Private Property Value3_Shipping() As Double Implements IShippingService.Value3
        Get
            Return Me.Value3
        End Get
        Set(ByVal value As Double)
            Me.Value3 = value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the Value4 value
    ''' </summary>
    Private Property Value4_Shipping() As Double Implements IShippingService.Value4
        Get
            Return Me.Value4
        End Get
        Set(ByVal value As Double)
            Me.Value4 = value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the Value5 value
    ''' </summary>
    Private Property Value5_Shipping() As Double Implements IShippingService.Value5
        Get
            Return Me.Value5
        End Get
        Set(ByVal value As Double)
            Me.Value5 = value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the Value6 value
    ''' </summary>
    Private Property Value6_Shipping() As Double Implements IShippingService.Value6
        Get
            Return Me.Value6
        End Get
        Set(ByVal value As Double)
            Me.Value6 = value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the Value7 value
    ''' </summary>
    Private Property Value7_Shipping() As Double Implements IShippingService.Value7
        Get
            Return Me.Value7
        End Get
        Set(ByVal value As Double)
            Me.Value7 = value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the Value8 value
    ''' </summary>
    Private Property Value8_Shipping() As Double Implements IShippingService.Value8
        Get
            Return Me.Value8
        End Get
        Set(ByVal value As Double)
            Me.Value8 = value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the Value9 value
    ''' </summary>
    Private Property Value9_Shipping() As Double Implements IShippingService.Value9
        Get
            Return Me.Value9
        End Get
        Set(ByVal value As Double)
            Me.Value9 = value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the Value10 value
    ''' </summary>
    Private Property Value10_Shipping() As Double Implements IShippingService.Value10
        Get
            Return Me.Value10
        End Get
        Set(ByVal value As Double)
            Me.Value10 = value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the Value11 value
    ''' </summary>
    Private Property Value11_Shipping() As Double Implements IShippingService.Value11
        Get
            Return Me.Value11
        End Get
        Set(ByVal value As Double)
            Me.Value11 = value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the Value12 value
    ''' </summary>
    Private Property Value12_Shipping() As Double Implements IShippingService.Value12
        Get
            Return Me.Value12
        End Get
        Set(ByVal value As Double)
            Me.Value12 = value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the Value13 value
    ''' </summary>
    Private Property Value13_Shipping() As Double Implements IShippingService.Value13
        Get
            Return Me.Value13
        End Get
        Set(ByVal value As Double)
            Me.Value13 = value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the Value14 value
    ''' </summary>
    Private Property Value14_Shipping() As Double Implements IShippingService.Value14
        Get
            Return Me.Value14
        End Get
        Set(ByVal value As Double)
            Me.Value14 = value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the Value15 value
    ''' </summary>
    Private Property Value15_Shipping() As Double Implements IShippingService.Value15
        Get
            Return Me.Value15
        End Get
        Set(ByVal value As Double)
            Me.Value15 = value
        End Set
    End Property

#End Region

#Region " IEntity Implementation "

    ''' <summary>
    ''' Gets the unique identifier for the ShippingService
    ''' </summary>
    Private ReadOnly Property IEntity_Id As Integer Implements IEntity.Id
        Get
            ' IEntity is reached through IShippingService, since the class lists only that
            ' interface and its own notification interfaces, yet implements IEntity.Id and
            ' IEntity.IsNew here.
            Return Me.Id
        End Get
    End Property

    ''' <summary>
    ''' Gets a value indicating whether or not the ShippingService is yet persisted in the database
    ''' </summary>
    Private ReadOnly Property IsNew As Boolean Implements IEntity.IsNew
        Get
            ' Derived rather than stored: True for a freshly constructed instance because _ID
            ' starts at 0, and False once the insert's AutoSync has written the generated identity
            ' back.
            Return Me.Id = 0
        End Get
    End Property

#End Region

#Region " Constructor "

    ''' <summary>
    ''' Leaves every column at its default: numeric fields 0, flags False, the carrier reference
    ''' unassigned, and Name and Code Nothing although their columns are NOT NULL, so both need
    ''' values before the row is inserted.
    ''' </summary>
    Public Sub New()
    End Sub

#End Region

#Region " Change Notification Implementation "

    ''' <summary>
    ''' One shared instance with an empty property name is reused for every PropertyChanging event,
    ''' so setters allocate nothing for it; listeners therefore cannot tell from the arguments which
    ''' property is about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' LINQ to SQL subscribes to this event on tracked instances and uses the first notification to
    ''' snapshot the instance's original values before any field is overwritten.
    ''' </summary>
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    ''' <summary>
    ''' Raised after the field is written and carries the public property name, so a binding
    ''' listener can refresh just that member.
    ''' </summary>
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        ' PropertyChangingEvent is the hidden backing field that Visual Basic generates for the
        ' event; checking it skips the raise when nobody is subscribed.
        If PropertyChangingEvent IsNot Nothing Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        ' Checking the backing field first means a PropertyChangedEventArgs is allocated only when
        ' a handler is attached.
        If PropertyChangedEvent IsNot Nothing Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

#End Region

#Region " Linq Properties "
    ''' <summary>
    ''' Gets the Id value
    ''' </summary>
    <Column(Name:="ID", Storage:="_ID", DbType:="Int NOT NULL IDENTITY", AutoSync:=AutoSync.OnInsert, IsPrimaryKey:=True, IsDbGenerated:=True, UpdateCheck:=UpdateCheck.Never)>
    Public ReadOnly Property Id As Integer
        Get
            ' Read-only because the value comes from the database identity; LINQ to SQL fills _ID
            ' directly through the Storage mapping on load and after insert.
            Return Me._ID
        End Get
    End Property

    ''' <summary>
    ''' Gets or sets the CarrierId value
    ''' </summary>
    <Column(Name:="CarrierID", Storage:="_CarrierID", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)>
    Private Property CarrierId As Integer
        Get
            ' Private: it exists for the column mapping and as ThisKey of the ShippingCarrier
            ' association; callers change the carrier through ShippingCarrier or the interface's
            ' Carrier instead.
            Return Me._CarrierID
        End Get
        Set(value As Integer)
            ' This setter changes only the key; the loaded ShippingCarrier reference and the
            ' carrier's ShippingServices collection are left as they were.
            If Not (Me._CarrierID = value) Then
                Me.SendPropertyChanging()
                Me._CarrierID = value
                Me.SendPropertyChanged("CarrierId")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the Name value
    ''' </summary>
    <Column(Storage:="_Name", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)>
    Public Property Name As String
        Get
            Return Me._Name
        End Get
        Set(value As String)
            ' String.Equals with two strings compares ordinally and accepts Nothing on either
            ' side, so a change of letter case alone counts as a change, Nothing over Nothing
            ' raises nothing, and switching between Nothing and an empty string counts as a
            ' change.
            If Not String.Equals(Me._Name, value) Then
                Me.SendPropertyChanging()
                Me._Name = value
                Me.SendPropertyChanged("Name")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the ChargeByWeight value
    ''' </summary>
    <Column(Storage:="_ChargeByWeight", DbType:="Bit NOT NULL", UpdateCheck:=UpdateCheck.Never)>
    Public Property ChargeByWeight As Boolean
        Get
            Return Me._ChargeByWeight
        End Get
        Set(value As Boolean)
            ' Boolean guard: assigning the flag's current value is a no-op, so re-saving a form
            ' with unchanged checkboxes marks nothing dirty.
            If Not (Me._ChargeByWeight = value) Then
                Me.SendPropertyChanging()
                Me._ChargeByWeight = value
                Me.SendPropertyChanged("ChargeByWeight")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the Interpolate value
    ''' </summary>
    <Column(Storage:="_Interpolate", DbType:="Bit NOT NULL", UpdateCheck:=UpdateCheck.Never)>
    Public Property Interpolate As Boolean
        Get
            Return Me._Interpolate
        End Get
        Set(value As Boolean)
            ' Interpolate follows the same guard; it is stored independently of ChargeByWeight,
            ' and neither flag constrains the other here.
            If Not (Me._Interpolate = value) Then
                Me.SendPropertyChanging()
                Me._Interpolate = value
                Me.SendPropertyChanged("Interpolate")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the Value1 value
    ''' </summary>
    <Column(Storage:="_Value1", DbType:="Float NOT NULL", UpdateCheck:=UpdateCheck.Never)>
    Public Property Value1 As Double
        Get
            Return Me._Value1
        End Get
        Set(value As Double)
            ' The Double comparison treats any difference, however small, as a change, while NaN
            ' never equals itself, so assigning NaN raises both notifications on every call.
            If Not (Me._Value1 = value) Then
                ' PropertyChanging must come before the field is written so the tracker's snapshot
                ' holds the old value; the later comparison between snapshot and current value is
                ' what puts this column into the update.
                Me.SendPropertyChanging()
                Me._Value1 = value
                Me.SendPropertyChanged("Value1")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the Charge1 value
    ''' </summary>
    <Column(Storage:="_Charge1", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)>
    Public Property Charge1 As Decimal
        Get
            Return Me._Charge1
        End Get
        Set(value As Decimal)
            ' Decimal equality compares numeric value, not scale, so assigning 5.00 when 5.0 is
            ' stored is treated as no change and raises nothing.
            If Not (Me._Charge1 = value) Then
                Me.SendPropertyChanging()
                Me._Charge1 = value
                Me.SendPropertyChanged("Charge1")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the Value2 value
    ''' </summary>
    <Column(Storage:="_Value2", DbType:="Float NOT NULL", UpdateCheck:=UpdateCheck.Never)>
    Public Property Value2 As Double
        Get
            Return Me._Value2
        End Get
        Set(value As Double)
            If Not (Me._Value2 = value) Then
                Me.SendPropertyChanging()
                Me._Value2 = value
                Me.SendPropertyChanged("Value2")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the Charge2 value
    ''' </summary>
    <Column(Storage:="_Charge2", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)>
    Public Property Charge2 As Decimal
        Get
            Return Me._Charge2
        End Get
        Set(value As Decimal)
            If Not (Me._Charge2 = value) Then
                Me.SendPropertyChanging()
                Me._Charge2 = value
                Me.SendPropertyChanged("Charge2")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the Value3 value
    ''' </summary>
    <Column(Storage:="_Value3", DbType:="Float NOT NULL", UpdateCheck:=UpdateCheck.Never)>
    Public Property Value3 As Double
        Get
            Return Me._Value3
        End Get
        Set(value As Double)
            If Not (Me._Value3 = value) Then
                Me.SendPropertyChanging()
                Me._Value3 = value
                Me.SendPropertyChanged("Value3")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the Charge3 value
    ''' </summary>
    <Column(Storage:="_Charge3", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)>
    Public Property Charge3 As Decimal
        Get
            Return Me._Charge3
        End Get
        Set(value As Decimal)
            If Not (Me._Charge3 = value) Then
                Me.SendPropertyChanging()
                Me._Charge3 = value
                Me.SendPropertyChanged("Charge3")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the Value4 value
    ''' </summary>
    <Column(Storage:="_Value4", DbType:="Float NOT NULL", UpdateCheck:=UpdateCheck.Never)>
    Public Property Value4 As Double
        Get
            Return Me._Value4
        End Get
        Set(value As Double)
            If Not (Me._Value4 = value) Then
                Me.SendPropertyChanging()
                Me._Value4 = value
                Me.SendPropertyChanged("Value4")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the Charge4 value
    ''' </summary>
    <Column(Storage:="_Charge4", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)>
    Public Property Charge4 As Decimal
        Get
            Return Me._Charge4
        End Get
        Set(value As Decimal)
            If Not (Me._Charge4 = value) Then
                Me.SendPropertyChanging()
                Me._Charge4 = value
                Me.SendPropertyChanged("Charge4")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the Value5 value
    ''' </summary>
    <Column(Storage:="_Value5", DbType:="Float NOT NULL", UpdateCheck:=UpdateCheck.Never)>
    Public Property Value5 As Double
        Get
            Return Me._Value5
        End Get
        Set(value As Double)
            If Not (Me._Value5 = value) Then
                Me.SendPropertyChanging()
                Me._Value5 = value
                Me.SendPropertyChanged("Value5")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the Charge5 value
    ''' </summary>
    <Column(Storage:="_Charge5", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)>
    Public Property Charge5 As Decimal
        Get
            Return Me._Charge5
        End Get
        Set(value As Decimal)
            If Not (Me._Charge5 = value) Then
                Me.SendPropertyChanging()
                Me._Charge5 = value
                Me.SendPropertyChanged("Charge5")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the Value6 value
    ''' </summary>
    <Column(Storage:="_Value6", DbType:="Float NOT NULL", UpdateCheck:=UpdateCheck.Never)>
    Public Property Value6 As Double
        Get
            Return Me._Value6
        End Get
        Set(value As Double)
            If Not (Me._Value6 = value) Then
                Me.SendPropertyChanging()
                Me._Value6 = value
                Me.SendPropertyChanged("Value6")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the Charge6 value
    ''' </summary>
    <Column(Storage:="_Charge6", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)>
    Public Property Charge6 As Decimal
        Get
            Return Me._Charge6
        End Get
        Set(value As Decimal)
            If Not (Me._Charge6 = value) Then
                Me.SendPropertyChanging()
                Me._Charge6 = value
                Me.SendPropertyChanged("Charge6")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the Value7 value
    ''' </summary>
    <Column(Storage:="_Value7", DbType:="Float NOT NULL", UpdateCheck:=UpdateCheck.Never)>
    Public Property Value7 As Double
        Get
            Return Me._Value7
        End Get
        Set(value As Double)
            If Not (Me._Value7 = value) Then
                Me.SendPropertyChanging()
                Me._Value7 = value
                Me.SendPropertyChanged("Value7")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the Charge7 value
    ''' </summary>
    <Column(Storage:="_Charge7", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)>
    Public Property Charge7 As Decimal
        Get
            Return Me._Charge7
        End Get
        Set(value As Decimal)
            If Not (Me._Charge7 = value) Then
                Me.SendPropertyChanging()
                Me._Charge7 = value
                Me.SendPropertyChanged("Charge7")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the Value8 value
    ''' </summary>
    <Column(Storage:="_Value8", DbType:="Float NOT NULL", UpdateCheck:=UpdateCheck.Never)>
    Public Property Value8 As Double
        Get
            Return Me._Value8
        End Get
        Set(value As Double)
            If Not (Me._Value8 = value) Then
                Me.SendPropertyChanging()
                Me._Value8 = value
                Me.SendPropertyChanged("Value8")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the Charge8 value
    ''' </summary>
    <Column(Storage:="_Charge8", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)>
    Public Property Charge8 As Decimal
        Get
            Return Me._Charge8
        End Get
        Set(value As Decimal)
            If Not (Me._Charge8 = value) Then
                Me.SendPropertyChanging()
                Me._Charge8 = value
                Me.SendPropertyChanged("Charge8")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the Value9 value
    ''' </summary>
    <Column(Storage:="_Value9", DbType:="Float NOT NULL", UpdateCheck:=UpdateCheck.Never)>
    Public Property Value9 As Double
        Get
            Return Me._Value9
        End Get
        Set(value As Double)
            If Not (Me._Value9 = value) Then
                Me.SendPropertyChanging()
                Me._Value9 = value
                Me.SendPropertyChanged("Value9")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the Charge9 value
    ''' </summary>
    <Column(Storage:="_Charge9", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)>
    Public Property Charge9 As Decimal
        Get
            Return Me._Charge9
        End Get
        Set(value As Decimal)
            If Not (Me._Charge9 = value) Then
                Me.SendPropertyChanging()
                Me._Charge9 = value
                Me.SendPropertyChanged("Charge9")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the Value10 value
    ''' </summary>
    <Column(Storage:="_Value10", DbType:="Float NOT NULL", UpdateCheck:=UpdateCheck.Never)>
    Public Property Value10 As Double
        Get
            Return Me._Value10
        End Get
        Set(value As Double)
            If Not (Me._Value10 = value) Then
                Me.SendPropertyChanging()
                Me._Value10 = value
                Me.SendPropertyChanged("Value10")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the Charge10 value
    ''' </summary>
    <Column(Storage:="_Charge10", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)>
    Public Property Charge10 As Decimal
        Get
            Return Me._Charge10
        End Get
        Set(value As Decimal)
            If Not (Me._Charge10 = value) Then
                Me.SendPropertyChanging()
                Me._Charge10 = value
                Me.SendPropertyChanged("Charge10")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the Value11 value
    ''' </summary>
    <Column(Storage:="_Value11", DbType:="Float NOT NULL", UpdateCheck:=UpdateCheck.Never)>
    Public Property Value11 As Double
        Get
            Return Me._Value11
        End Get
        Set(value As Double)
            If Not (Me._Value11 = value) Then
                Me.SendPropertyChanging()
                Me._Value11 = value
                Me.SendPropertyChanged("Value11")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the Charge11 value
    ''' </summary>
    <Column(Storage:="_Charge11", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)>
    Public Property Charge11 As Decimal
        Get
            Return Me._Charge11
        End Get
        Set(value As Decimal)
            If Not (Me._Charge11 = value) Then
                Me.SendPropertyChanging()
                Me._Charge11 = value
                Me.SendPropertyChanged("Charge11")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the Value12 value
    ''' </summary>
    <Column(Storage:="_Value12", DbType:="Float NOT NULL", UpdateCheck:=UpdateCheck.Never)>
    Public Property Value12 As Double
        Get
            Return Me._Value12
        End Get
        Set(value As Double)
            If Not (Me._Value12 = value) Then
                Me.SendPropertyChanging()
                Me._Value12 = value
                Me.SendPropertyChanged("Value12")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the Charge12 value
    ''' </summary>
    <Column(Storage:="_Charge12", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)>
    Public Property Charge12 As Decimal
        Get
            Return Me._Charge12
        End Get
        Set(value As Decimal)
            If Not (Me._Charge12 = value) Then
                Me.SendPropertyChanging()
                Me._Charge12 = value
                Me.SendPropertyChanged("Charge12")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the Value13 value
    ''' </summary>
    <Column(Storage:="_Value13", DbType:="Float NOT NULL", UpdateCheck:=UpdateCheck.Never)>
    Public Property Value13 As Double
        Get
            Return Me._Value13
        End Get
        Set(value As Double)
            If Not (Me._Value13 = value) Then
                Me.SendPropertyChanging()
                Me._Value13 = value
                Me.SendPropertyChanged("Value13")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the Charge13 value
    ''' </summary>
    <Column(Storage:="_Charge13", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)>
    Public Property Charge13 As Decimal
        Get
            Return Me._Charge13
        End Get
        Set(value As Decimal)
            If Not (Me._Charge13 = value) Then
                Me.SendPropertyChanging()
                Me._Charge13 = value
                Me.SendPropertyChanged("Charge13")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the Value14 value
    ''' </summary>
    <Column(Storage:="_Value14", DbType:="Float NOT NULL", UpdateCheck:=UpdateCheck.Never)>
    Public Property Value14 As Double
        Get
            Return Me._Value14
        End Get
        Set(value As Double)
            If Not (Me._Value14 = value) Then
                Me.SendPropertyChanging()
                Me._Value14 = value
                Me.SendPropertyChanged("Value14")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the Charge14 value
    ''' </summary>
    <Column(Storage:="_Charge14", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)>
    Public Property Charge14 As Decimal
        Get
            Return Me._Charge14
        End Get
        Set(value As Decimal)
            If Not (Me._Charge14 = value) Then
                Me.SendPropertyChanging()
                Me._Charge14 = value
                Me.SendPropertyChanged("Charge14")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the Value15 value
    ''' </summary>
    <Column(Storage:="_Value15", DbType:="Float NOT NULL", UpdateCheck:=UpdateCheck.Never)>
    Public Property Value15 As Double
        Get
            ' Value15 and Charge15 close the numbered series; each index from 1 to 15 has exactly
            ' one Value and one Charge column.
            Return Me._Value15
        End Get
        Set(value As Double)
            If Not (Me._Value15 = value) Then
                Me.SendPropertyChanging()
                Me._Value15 = value
                Me.SendPropertyChanged("Value15")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the Charge15 value
    ''' </summary>
    <Column(Storage:="_Charge15", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)>
    Public Property Charge15 As Decimal
        Get
            Return Me._Charge15
        End Get
        Set(value As Decimal)
            If Not (Me._Charge15 = value) Then
                Me.SendPropertyChanging()
                Me._Charge15 = value
                Me.SendPropertyChanged("Charge15")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Gets the LastUpdated value
    ''' </summary>
    <Column(Storage:="_LastUpdated", DbType:="DateTime", UpdateCheck:=UpdateCheck.Never)>
    Public ReadOnly Property LastUpdated As DateTime?
        Get
            ' Has no setter, yet loads from the database because the Storage mapping writes
            ' _LastUpdated directly; UpdateCheck.Never keeps it out of the concurrency check.
            Return Me._LastUpdated
        End Get
    End Property

    ''' <summary>
    ''' Gets or sets the DBTimeStamp value
    ''' </summary>
    <Column(Storage:="_DBTimeStamp", AutoSync:=AutoSync.Always, DbType:="rowversion", CanBeNull:=True, IsDbGenerated:=True, IsVersion:=True, UpdateCheck:=UpdateCheck.Never)>
    Private Property DBTimeStamp As System.Data.Linq.Binary
        Get
            ' Private, so only this class and the mapping see the version value.
            Return Me._DBTimeStamp
        End Get
        Set(value As System.Data.Linq.Binary)
            ' Binary compares byte contents, so assigning an identical version raises nothing;
            ' refreshes made by AutoSync write the field through Storage and bypass this setter.
            If Not (Object.Equals(Me._DBTimeStamp, value)) Then
                Me.SendPropertyChanging()
                Me._DBTimeStamp = value
                Me.SendPropertyChanged("DBTimeStamp")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Gets the HQId value
    ''' </summary>
    <Column(Name:="HQID", Storage:="_HQID", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)>
    Public ReadOnly Property HQId As Integer
        Get
            ' No setter, so the value comes only from the stored row through Storage, or stays 0
            ' on a new instance.
            Return Me._HQID
        End Get
    End Property

    ''' <summary>
    ''' Gets or sets the Code value
    ''' </summary>
    <Column(Storage:="_Code", DbType:="NVarChar(17) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)>
    Public Property Code As String
        Get
            Return Me._Code
        End Get
        Set(value As String)
            ' Same ordinal, Nothing-tolerant comparison as Name; a string longer than 17
            ' characters is stored as given until PrepareInstanceForUpdate clamps it.
            If Not String.Equals(Me._Code, value) Then
                Me.SendPropertyChanging()
                Me._Code = value
                Me.SendPropertyChanged("Code")
            End If
        End Set
    End Property

#End Region

#Region " Parent Entities "
    ''' <summary>
    ''' EntityRef is a structure, so this initializer leaves it empty rather than null;
    ''' HasLoadedOrAssignedValue starts False, and on an attached instance the carrier is loaded on
    ''' the first read of Entity.
    ''' </summary>
    Private _ShippingCarrier As EntityRef(Of ShippingCarrier) = Nothing
    ''' <summary>
    ''' Gets or sets the ShippingCarrier value
    ''' </summary>
    <Association(Name:="ShippingCarrier_ShippingService", Storage:="_ShippingCarrier", ThisKey:="CarrierId", OtherKey:="Id", IsForeignKey:=True, DeleteOnNull:=True)>
    Friend Property ShippingCarrier As ShippingCarrier
        Get
            ' Reading Entity may query the database for the carrier matching CarrierID when it has
            ' not been loaded or assigned yet.
            Return Me._ShippingCarrier.Entity
        End Get
        Set(value As ShippingCarrier)
            ' Worked case: moving the service from carrier A with Id 3 to carrier B with Id 7
            ' finds A here, raises PropertyChanging, removes the service from A.ShippingServices,
            ' attaches B, adds the service to B.ShippingServices, sets _CarrierID to 7 and raises
            ' PropertyChanged.
            Dim previousValue As ShippingCarrier = Me._ShippingCarrier.Entity
            ' The second test lets the first assignment proceed even when the value equals the
            ' current Entity, for example Nothing on an unloaded reference, so the reference then
            ' counts as assigned.
            If Not (Object.Equals(previousValue, value)) OrElse Not (Me._ShippingCarrier.HasLoadedOrAssignedValue) Then
                Me.SendPropertyChanging()
                ' The old side is detached first: the reference is cleared and the service is
                ' removed from the previous carrier's collection, so neither carrier still lists
                ' it once the new one is attached.
                If (Not (previousValue) Is Nothing) Then
                    Me._ShippingCarrier.Entity = Nothing
                    previousValue.ShippingServices.Remove(Me)
                End If
                Me._ShippingCarrier.Entity = value
                If (Not (value) Is Nothing) Then
                    ' Adding to the new carrier's collection keeps the other side of the
                    ' association consistent with this reference.
                    value.ShippingServices.Add(Me)
                    ' The key is copied from the carrier's current Id; for a carrier that has not
                    ' been inserted yet that Id is still 0 at this point.
                    Me._CarrierID = value.Id
                Else
                    ' Clearing the carrier leaves the key at 0, and with DeleteOnNull the service
                    ' is deleted at submit rather than saved under that key.
                    Me._CarrierID = 0
                End If
                ' Only "ShippingCarrier" is named in the notification; no separate CarrierId
                ' notification is raised although its field changed.
                Me.SendPropertyChanged("ShippingCarrier")
            End If
        End Set
    End Property
#End Region

End Class
