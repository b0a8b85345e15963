' Stand-in for the host's business rules (QSRules): the plain records of the session (cashier,
' register and batch, store, configuration, items, customers, sales reps, reason codes, tenders),
' filled by the host.
Namespace QSRules

  Public Class Cashier
    Public Property ID As Integer
    Public Property Number As String
    Public Property Name As String
  End Class

  Public Class Register
    Public Property ID As Integer = 1
    Public Property Number As Integer = 1
    Public Property Description As String = "Register 1"
    Public Property Batch As New Batch()
  End Class

  Public Class Batch
    Public Property BatchNumber As Integer = 1
  End Class

  Public Class Store
    Public Property ID As Integer
    Public Property Name As String = String.Empty
  End Class

  ''' <summary>
  ''' The store's configuration options, by option number; an option not set is off.
  ''' </summary>
  Public Class Configuration
    Private ReadOnly _Options As New Dictionary(Of Integer, Boolean)

    Public Property [Option](ByVal optionNumber As Integer) As Boolean
      Get
        Dim value As Boolean
        _Options.TryGetValue(optionNumber, value)
        Return value
      End Get
      Set(ByVal value As Boolean)
        _Options(optionNumber) = value
      End Set
    End Property
  End Class

  Public Class Item
    Public Property ID As Integer
    Public Property ItemLookupCode As String
    Public Property Description As String
    Public Property Price As Decimal
    Public Property ItemType As Integer
    Public Property Taxable As Boolean
    Public Property TaxPercentage As Double
  End Class

  Public Class Customer
    Public Property ID As Integer
    Public Property AccountNumber As String
    Public Property FirstName As String
    Public Property LastName As String
  End Class

  ''' <summary>
  ''' A sales rep; a new one (ID 0) stands for "none".
  ''' </summary>
  Public Class SalesRep
    Public Property ID As Integer
    Public Property Number As String = String.Empty
    Public Property Name As String = String.Empty
  End Class

  Public Class ReasonCode
    Public Property ID As Integer
    Public Property Code As String
    Public Property Description As String
    Public Property Type As Integer
  End Class

  ''' <summary>
  ''' The store's reason codes.
  ''' </summary>
  Public Class ReasonCodes
    Inherits List(Of ReasonCode)

    Public Function Find(ByVal reasonCodeId As Integer) As ReasonCode
      Return MyBase.Find(Function(r) r.ID = reasonCodeId)
    End Function
  End Class

  Public Class TenderDescriptor
    Public Property ID As Integer
    Public Property Description As String
    Public Property TenderType As Integer
  End Class

End Namespace
