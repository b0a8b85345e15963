Namespace [ReadOnly]

    ''' <summary>
    ''' Immutable customer summary: six values set once by the public constructor and exposed
    ''' through read-only properties, with Id as the base class's identity. ReadOnlyCustomerComparer
    ''' sorts instances by the five string properties.
    ''' </summary>
    <Serializable()> _
    Public Class ReadOnlyCustomer
        Inherits RALVELIX.Data.ReadOnlyBusinessObjectBase(Of ReadOnlyCustomer)

#Region " Fields "

        Private m_AcccountNumber As String
        Private m_Company As String
        Private m_FirstName As String
        Private m_Id As Integer
        Private m_LastName As String
        Private m_PhoneNumber As String

#End Region

#Region " Constructors "

        ''' <summary>
        ''' Values are stored unchecked, and any string may be Nothing; the comparer's
        ''' case-insensitive ordinal comparison sorts Nothing before any text when ascending.
        ''' </summary>
        Public Sub New(ByVal accountNumber As String, _
                       ByVal company As String, _
                       ByVal firstName As String, _
                       ByVal id As Integer, _
                       ByVal lastName As String, _
                       ByVal phoneNumber As String)
            m_AcccountNumber = accountNumber
            m_Company = company
            m_FirstName = firstName
            m_Id = id
            m_LastName = lastName
            m_PhoneNumber = phoneNumber
        End Sub

#End Region

#Region " Methods "

        ''' <summary>
        ''' Identity uses Id, not AccountNumber.
        ''' </summary>
        Public Overrides Function GetIdValue() As Integer
            Return Id
        End Function

#End Region

#Region " Properties "

        ''' <summary>
        ''' Reads the field named m_AcccountNumber; the property name is what the comparer matches
        ''' on.
        ''' </summary>
        Public ReadOnly Property AccountNumber() As String
            Get
                Return m_AcccountNumber
            End Get
        End Property

        Public ReadOnly Property Company() As String
            Get
                Return m_Company
            End Get
        End Property

        Public ReadOnly Property FirstName() As String
            Get
                Return m_FirstName
            End Get
        End Property

        Public ReadOnly Property Id() As Integer
            Get
                Return m_Id
            End Get
        End Property

        Public ReadOnly Property LastName() As String
            Get
                Return m_LastName
            End Get
        End Property

        Public ReadOnly Property PhoneNumber() As String
            Get
                Return m_PhoneNumber
            End Get
        End Property

#End Region

    End Class

End Namespace
