' Exposes one raw tender entry through typed members that forward directly to the raw object,
' keeping the session object for building related adapters. Amounts are read and written straight
' through. ValidateAmount turns the raw validation status into an exception for anything worse
' than a warning.
Imports System.Runtime.Remoting
Imports System.Runtime.Remoting.Messaging
Imports RALVELIX.RmsInterop.Common

Public NotInheritable Class TenderEntryAdapter
    Inherits RmsAdapterBase

#Region " Construction "
    Friend Sub New(ByVal rawTenderObject As Object, ByVal rawSession As Object)
        MyBase.New(rawTenderObject, rawSession)
    End Sub

#End Region

#Region " Methods "
    Public Sub ForceValidation()
        RawObject.ForceValidation()
    End Sub

    Public Sub Reset()
        RawObject.Reset()
    End Sub

    Public Sub ResetValidations()
        RawObject.ResetValidations()
    End Sub

    Public Sub ValidateAmount()
        Dim severity As StatusCategory = CType(RawObject.ValidateAmount(), StatusCategory)

        Select Case severity
            Case StatusCategory.Success, StatusCategory.Warning
            ' Success and Warning both fall through silently; any other category throws, carrying
            ' the current status text and the severity.
            Case Else : Throw New RmsException(Me.CurrentStatusText, severity)
        End Select
    End Sub

#End Region

#Region " Properties "
    Public Property AmountIn() As Decimal
        Get
            Return RawObject.AmountIn
        End Get
        Set(ByVal value As Decimal)
            RawObject.AmountIn = value
        End Set
    End Property
    Public Property AmountOut() As Decimal
        Get
            Return RawObject.AmountOut
        End Get
        Set(ByVal value As Decimal)
            RawObject.AmountOut = value
        End Set
    End Property

    Public ReadOnly Property Descriptor() As TenderDescriptorAdapter
        Get
            ' Each read builds a new descriptor adapter that shares this entry's session.
            Return New TenderDescriptorAdapter(RawObject.Descriptor, RawSessionObject)
        End Get
    End Property

    Public ReadOnly Property VisaNetAuthorizationId() As Integer
        Get
            Return RawObject.VisaNetAuthorizationID
        End Get
    End Property

#End Region

End Class
