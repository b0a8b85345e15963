''' <summary>
''' Used by the <seealso cref="TransactionEntry"/> object to store tax information
''' </summary>
''' <remarks></remarks>
<Serializable()> _
Public Class TaxEntryCollection : Inherits Data.BusinessObjectChildListBase(Of TaxEntryCollection, TransactionEntry, TaxEntry)

#Region "Constructors"
    ''' <summary>
    ''' Lists are created only within the assembly or subclasses, always with the owning
    ''' TransactionEntry.
    ''' </summary>
    Protected Friend Sub New(ByVal owner As TransactionEntry)
        MyBase.New(owner)
    End Sub
#End Region

End Class
