' Maps one row of the dbo.Tax table for LINQ to SQL. Each row holds a code and description, a
' fixed amount, a percentage, item minimum and maximum amounts, three on/off flags and eleven
' bracket amounts, Bracket00 through Bracket10. Each mapped setter compares the incoming value
' with its field and only on a difference raises PropertyChanging, writes, then raises
' PropertyChanged, the pattern the change tracker relies on to record original values. Private
' explicit members re-expose the same values through ITax and IEntity by forwarding to the public
' properties. Id and HQId have no setters, so their values come only from the constructor or the
' database.
Imports RALVELIX.Common.Extensions

''' <summary>
''' Represents a tax rule.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.Tax")> _
Public Class Tax
    Implements Entities.ITax, Global.System.ComponentModel.INotifyPropertyChanging, Global.System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' Held as Decimal in a Money column, which keeps four decimal places; finer digits are rounded
    ''' by the database on save.
    ''' </summary>
    Private _FixedAmount As Decimal

    ''' <summary>
    ''' Mapped as a column yet exposed read-only, so code never changes it. It stays 0 on a new
    ''' instance unless a loaded row supplies it.
    ''' </summary>
    Private _HQID As Integer

    Private _ID As Integer

    Private _Description As String

    ''' <summary>
    ''' Single matches the four-byte Real column and carries about seven significant digits, so a
    ''' rate such as 0.0825 is stored as a close binary approximation, not exactly.
    ''' </summary>
    Private _Percentage As Single

    Private _UsePartialDollar As Boolean

    Private _ItemMaximum As Decimal

    Private _IncludePreviousTax As Boolean

    ''' <summary>
    ''' The eleven bracket fields share one pattern: Money storage behind a change-checked property.
    ''' The class enforces no relation or ordering among them.
    ''' </summary>
    Private _Bracket00 As Decimal

    Private _Bracket01 As Decimal

    Private _Bracket02 As Decimal

    Private _Bracket03 As Decimal

    Private _Bracket04 As Decimal

    Private _Bracket05 As Decimal

    Private _Bracket06 As Decimal

    Private _Bracket07 As Decimal

    Private _Bracket08 As Decimal

    Private _Bracket09 As Decimal

    Private _Bracket10 As Decimal

    ''' <summary>
    ''' The 17-character column width is the bound that PrepareInstanceForUpdate applies.
    ''' </summary>
    Private _Code As String

    ''' <summary>
    ''' Every other column is excluded by UpdateCheck.Never, so a conflicting edit is detected only
    ''' through this row version.
    ''' </summary>
    Private _DBTimeStamp As Global.System.Data.Linq.Binary

    Private _ItemMinimum As Decimal

    Private _ApplyOverMinimum As Boolean

    ''' <summary>
    ''' Reused for every PropertyChanging raise; its property name is empty, so a listener learns
    ''' only that some value is about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As Global.System.ComponentModel.PropertyChangingEventArgs = New Global.System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' The widths 17 and 25 match the NVarChar(17) Code and NVarChar(25) Description columns.
    ''' Writing back through the properties keeps change tracking informed, and a Nothing instance
    ''' is left alone.
    ''' </summary>
    Protected Friend Shared Sub PrepareInstanceForUpdate(instance As Tax)
        If (instance IsNot Nothing) Then
            With instance
                .Code = .Code.Truncate(17)
                .Description = .Description.Truncate(25)
            End With
        End If
    End Sub

    ''' <summary>
    ''' True until the identity is assigned: the constructor starts _ID at 0, and AutoSync.OnInsert
    ''' replaces it after the first insert.
    ''' </summary>
    Private ReadOnly Property IsNew As Boolean Implements Entities.IEntity.IsNew
        Get
            Return Id = 0
        End Get
    End Property

    ''' <summary>
    ''' Explicit ITax members are private, reachable only through the interface, and forward to the
    ''' public properties so the equality guard and both events still run.
    ''' </summary>
    Private Property ITax_ApplyOverMinimum As Boolean Implements Entities.ITax.ApplyOverMinimum
        Get
            Return ApplyOverMinimum
        End Get
        Set(value As Boolean)
            ApplyOverMinimum = value
        End Set
    End Property

    ''' <summary>
    ''' Bracket00 through Bracket10 forward one to one, so setting one interface member touches only
    ''' its matching column.
    ''' </summary>
    Private Property ITax_Bracket00 As Decimal Implements Entities.ITax.Bracket00
        Get
            Return Bracket00
        End Get
        Set(value As Decimal)
            Bracket00 = value
        End Set
    End Property

    Private Property ITax_Bracket01 As Decimal Implements Entities.ITax.Bracket01
        Get
            Return Bracket01
        End Get
        Set(value As Decimal)
            Bracket01 = value
        End Set
    End Property

    Private Property ITax_Bracket02 As Decimal Implements Entities.ITax.Bracket02
        Get
            Return Bracket02
        End Get
        Set(value As Decimal)
            Bracket02 = value
        End Set
    End Property

    Private Property ITax_Bracket03 As Decimal Implements Entities.ITax.Bracket03
        Get
            Return Bracket03
        End Get
        Set(value As Decimal)
            Bracket03 = value
        End Set
    End Property

    Private Property ITax_Bracket04 As Decimal Implements Entities.ITax.Bracket04
        Get
            Return Bracket04
        End Get
        Set(value As Decimal)
            Bracket04 = value
        End Set
    End Property

    Private Property ITax_Bracket05 As Decimal Implements Entities.ITax.Bracket05
        Get
            Return Bracket05
        End Get
        Set(value As Decimal)
            Bracket05 = value
        End Set
    End Property

    Private Property ITax_Bracket06 As Decimal Implements Entities.ITax.Bracket06
        Get
            Return Bracket06
        End Get
        Set(value As Decimal)
            Bracket06 = value
        End Set
    End Property

    Private Property ITax_Bracket07 As Decimal Implements Entities.ITax.Bracket07
        Get
            Return Bracket07
        End Get
        Set(value As Decimal)
            Bracket07 = value
        End Set
    End Property

    Private Property ITax_Bracket08 As Decimal Implements Entities.ITax.Bracket08
        Get
            Return Bracket08
        End Get
        Set(value As Decimal)
            Bracket08 = value
        End Set
    End Property

    Private Property ITax_Bracket09 As Decimal Implements Entities.ITax.Bracket09
        Get
            Return Bracket09
        End Get
        Set(value As Decimal)
            Bracket09 = value
        End Set
    End Property

    Private Property ITax_Bracket10 As Decimal Implements Entities.ITax.Bracket10
        Get
            Return Bracket10
        End Get
        Set(value As Decimal)
            Bracket10 = value
        End Set
    End Property

    Private Property ITax_Code As String Implements Entities.ITax.Code
        Get
            Return Code
        End Get
        Set(value As String)
            Code = value
        End Set
    End Property

    Private Property ITax_Description As String Implements Entities.ITax.Description
        Get
            Return Description
        End Get
        Set(value As String)
            Description = value
        End Set
    End Property

    Private Property ITax_FixedAmount As Decimal Implements Entities.ITax.FixedAmount
        Get
            Return FixedAmount
        End Get
        Set(value As Decimal)
            FixedAmount = value
        End Set
    End Property

    ''' <summary>
    ''' ITax exposes HQId read-only as well, so no path through the interface can write it either.
    ''' </summary>
    Private ReadOnly Property ITax_HQId As Integer Implements Entities.ITax.HQId
        Get
            Return HQId
        End Get
    End Property

    Private ReadOnly Property IEntity_Id As Integer Implements Entities.IEntity.Id
        Get
            Return Id
        End Get
    End Property

    Private Property ITax_IncludePreviousTax As Boolean Implements Entities.ITax.IncludePreviousTax
        Get
            Return IncludePreviousTax
        End Get
        Set(value As Boolean)
            IncludePreviousTax = value
        End Set
    End Property

    Private Property ITax_ItemMaximum As Decimal Implements Entities.ITax.ItemMaximum
        Get
            Return ItemMaximum
        End Get
        Set(value As Decimal)
            ItemMaximum = value
        End Set
    End Property

    Private Property ITax_ItemMinimum As Decimal Implements Entities.ITax.ItemMinimum
        Get
            Return ItemMinimum
        End Get
        Set(value As Decimal)
            ItemMinimum = value
        End Set
    End Property

    ''' <summary>
    ''' The interface also uses Single, so no conversion happens between ITax and the stored column.
    ''' </summary>
    Private Property ITax_Percentage As Single Implements Entities.ITax.Percentage
        Get
            Return Percentage
        End Get
        Set(value As Single)
            Percentage = value
        End Set
    End Property

    Private Property ITax_UsePartialDollar As Boolean Implements Entities.ITax.UsePartialDollar
        Get
            Return UsePartialDollar
        End Get
        Set(value As Boolean)
            UsePartialDollar = value
        End Set
    End Property

    ''' <summary>
    ''' Both keys start at 0, which is what IsNew tests. All other fields take their type defaults,
    ''' leaving Code and Description as Nothing until set.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me._HQID = 0
        Me._ID = 0
    End Sub

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FixedAmount", DbType:="Money NOT NULL", UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)> _
    Public Property FixedAmount() As Decimal
        Get
            Return Me._FixedAmount
        End Get
        Set(value As Decimal)
            ' Decimal "=" compares value, not scale, so assigning 1.00 over 1.0 raises no events
            ' and keeps the stored 1.0.
            If ((Me._FixedAmount = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._FixedAmount = value
                Me.SendPropertyChanged("FixedAmount")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Name "HQID" ties the property to the upper-case column. With no setter, LINQ to SQL fills
    ''' _HQID directly through Storage when a row loads.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Name:="HQID", Storage:="_HQID", DbType:="Int NOT NULL", UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)> _
    Public ReadOnly Property HQId() As Integer
        Get
            Return Me._HQID
        End Get
    End Property

    ''' <summary>
    ''' IsDbGenerated with AutoSync.OnInsert means the database picks the key and LINQ to SQL copies
    ''' it into _ID after insert.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Name:="ID", Storage:="_ID", AutoSync:=Global.System.Data.Linq.Mapping.AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)> _
    Public ReadOnly Property Id() As Integer
        Get
            Return Me._ID
        End Get
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Description", DbType:="NVarChar(25) NOT NULL", CanBeNull:=False, UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)> _
    Public Property Description() As String
        Get
            Return Me._Description
        End Get
        Set(value As String)
            ' String.Equals is ordinal and case-sensitive: changing "vat" to "VAT" raises
            ' notifications, and Nothing versus an empty string also counts as a change.
            If (String.Equals(Me._Description, value) = False) Then
                Me.SendPropertyChanging()
                Me._Description = value
                Me.SendPropertyChanged("Description")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Percentage", DbType:="Real NOT NULL", UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)> _
    Public Property Percentage() As Single
        Get
            Return Me._Percentage
        End Get
        Set(value As Single)
            ' Single "=" compares exact values, so a computed rate that differs from 0.1F in its
            ' last bit counts as a change and raises events; NaN never equals itself and always
            ' notifies.
            If ((Me._Percentage = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._Percentage = value
                Me.SendPropertyChanged("Percentage")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UsePartialDollar", DbType:="Bit NOT NULL", UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)> _
    Public Property UsePartialDollar() As Boolean
        Get
            Return Me._UsePartialDollar
        End Get
        Set(value As Boolean)
            ' A Bit-backed flag; the guard keeps a write of the same value silent.
            If ((Me._UsePartialDollar = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._UsePartialDollar = value
                Me.SendPropertyChanged("UsePartialDollar")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Money column with the same four-place precision as FixedAmount. The class sets no relation
    ''' between ItemMaximum and ItemMinimum.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ItemMaximum", DbType:="Money NOT NULL", UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)> _
    Public Property ItemMaximum() As Decimal
        Get
            Return Me._ItemMaximum
        End Get
        Set(value As Decimal)
            If ((Me._ItemMaximum = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._ItemMaximum = value
                Me.SendPropertyChanged("ItemMaximum")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IncludePreviousTax", DbType:="Bit NOT NULL", UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)> _
    Public Property IncludePreviousTax() As Boolean
        Get
            Return Me._IncludePreviousTax
        End Get
        Set(value As Boolean)
            If ((Me._IncludePreviousTax = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._IncludePreviousTax = value
                Me.SendPropertyChanged("IncludePreviousTax")
            End If
        End Set
    End Property

    ''' <summary>
    ''' With no Name in the ColumnAttribute, the column name defaults to the property name, here
    ''' Bracket00, so renaming the property renames the mapped column.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Bracket00", DbType:="Money NOT NULL", UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)> _
    Public Property Bracket00() As Decimal
        Get
            Return Me._Bracket00
        End Get
        Set(value As Decimal)
            ' Each bracket setter raises PropertyChanged with its own name, such as "Bracket00",
            ' so listeners can tell brackets apart even though PropertyChanging is anonymous.
            If ((Me._Bracket00 = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._Bracket00 = value
                Me.SendPropertyChanged("Bracket00")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Bracket01", DbType:="Money NOT NULL", UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)> _
    Public Property Bracket01() As Decimal
        Get
            Return Me._Bracket01
        End Get
        Set(value As Decimal)
            If ((Me._Bracket01 = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._Bracket01 = value
                Me.SendPropertyChanged("Bracket01")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Bracket02", DbType:="Money NOT NULL", UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)> _
    Public Property Bracket02() As Decimal
        Get
            Return Me._Bracket02
        End Get
        Set(value As Decimal)
            If ((Me._Bracket02 = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._Bracket02 = value
                Me.SendPropertyChanged("Bracket02")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Bracket03", DbType:="Money NOT NULL", UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)> _
    Public Property Bracket03() As Decimal
        Get
            Return Me._Bracket03
        End Get
        Set(value As Decimal)
            If ((Me._Bracket03 = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._Bracket03 = value
                Me.SendPropertyChanged("Bracket03")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Bracket04", DbType:="Money NOT NULL", UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)> _
    Public Property Bracket04() As Decimal
        Get
            Return Me._Bracket04
        End Get
        Set(value As Decimal)
            If ((Me._Bracket04 = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._Bracket04 = value
                Me.SendPropertyChanged("Bracket04")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Bracket05", DbType:="Money NOT NULL", UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)> _
    Public Property Bracket05() As Decimal
        Get
            Return Me._Bracket05
        End Get
        Set(value As Decimal)
            If ((Me._Bracket05 = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._Bracket05 = value
                Me.SendPropertyChanged("Bracket05")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Bracket06", DbType:="Money NOT NULL", UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)> _
    Public Property Bracket06() As Decimal
        Get
            Return Me._Bracket06
        End Get
        Set(value As Decimal)
            ' Notifications bracket the write: a PropertyChanging listener still reads the old
            ' value, and a PropertyChanged listener reads the new one.
            If ((Me._Bracket06 = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._Bracket06 = value
                Me.SendPropertyChanged("Bracket06")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Bracket07", DbType:="Money NOT NULL", UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)> _
    Public Property Bracket07() As Decimal
        Get
            Return Me._Bracket07
        End Get
        Set(value As Decimal)
            If ((Me._Bracket07 = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._Bracket07 = value
                Me.SendPropertyChanged("Bracket07")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Bracket08", DbType:="Money NOT NULL", UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)> _
    Public Property Bracket08() As Decimal
        Get
            Return Me._Bracket08
        End Get
        Set(value As Decimal)
            ' Money accepts roughly plus or minus 922 trillion. A Decimal beyond that range is
            ' accepted here and fails only when the row is saved.
            If ((Me._Bracket08 = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._Bracket08 = value
                Me.SendPropertyChanged("Bracket08")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Bracket09", DbType:="Money NOT NULL", UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)> _
    Public Property Bracket09() As Decimal
        Get
            Return Me._Bracket09
        End Get
        Set(value As Decimal)
            If ((Me._Bracket09 = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._Bracket09 = value
                Me.SendPropertyChanged("Bracket09")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Bracket10", DbType:="Money NOT NULL", UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)> _
    Public Property Bracket10() As Decimal
        Get
            Return Me._Bracket10
        End Get
        Set(value As Decimal)
            ' Bracket10 is the last of the eleven. Another bracket would need a field, a mapped
            ' property and an explicit ITax forwarding member like these.
            If ((Me._Bracket10 = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._Bracket10 = value
                Me.SendPropertyChanged("Bracket10")
            End If
        End Set
    End Property

    ''' <summary>
    ''' CanBeNull False declares the column non-nullable, so Code must hold a string before the row
    ''' is inserted.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Code", DbType:="NVarChar(17) NOT NULL", CanBeNull:=False, UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)> _
    Public Property Code() As String
        Get
            Return Me._Code
        End Get
        Set(value As String)
            If (String.Equals(Me._Code, value) = False) Then
                Me.SendPropertyChanging()
                Me._Code = value
                Me.SendPropertyChanged("Code")
            End If
        End Set
    End Property

    ''' <summary>
    ''' AutoSync.Always reloads this after both inserts and updates, keeping the next concurrency
    ''' check current.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DBTimeStamp", AutoSync:=Global.System.Data.Linq.Mapping.AutoSync.Always, DbType:="rowversion", CanBeNull:=True, IsDbGenerated:=True, IsVersion:=True, UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)> _
    Private Property DBTimeStamp() As Global.System.Data.Linq.Binary
        Get
            Return Me._DBTimeStamp
        End Get
        Set(value As Global.System.Data.Linq.Binary)
            If (Global.System.Object.Equals(Me._DBTimeStamp, value) = False) Then
                Me.SendPropertyChanging()
                Me._DBTimeStamp = value
                Me.SendPropertyChanged("DBTimeStamp")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Columns are matched by name, not by member order, so placing this after DBTimeStamp has no
    ''' effect on the mapping.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ItemMinimum", DbType:="Money NOT NULL", UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)> _
    Public Property ItemMinimum() As Decimal
        Get
            Return Me._ItemMinimum
        End Get
        Set(value As Decimal)
            If ((Me._ItemMinimum = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._ItemMinimum = value
                Me.SendPropertyChanged("ItemMinimum")
            End If
        End Set
    End Property

    ''' <summary>
    ''' As in every setter, SendPropertyChanging must run before the field write so the tracker can
    ''' capture the old value; moving it after the write would lose the original.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ApplyOverMinimum", DbType:="Bit NOT NULL", UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)> _
    Public Property ApplyOverMinimum() As Boolean
        Get
            Return Me._ApplyOverMinimum
        End Get
        Set(value As Boolean)
            If ((Me._ApplyOverMinimum = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._ApplyOverMinimum = value
                Me.SendPropertyChanged("ApplyOverMinimum")
            End If
        End Set
    End Property

    Public Event PropertyChanging As Global.System.ComponentModel.PropertyChangingEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        ' Reads the hidden PropertyChangingEvent field VB generates and raises nothing when no
        ' handler is attached.
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(propertyName As [String])
        ' The event args object is allocated only when someone listens, carrying the name each
        ' setter passes.
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
