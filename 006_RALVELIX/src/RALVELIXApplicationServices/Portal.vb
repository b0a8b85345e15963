Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Description
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace RALVELIXApplicationServices

    ''' <summary>
    ''' Client of the RALVELIX Portal web service (SOAP 1.1 over HTTP); its address comes from the
    ''' RALVELIX_RALVELIXApplicationServices_Portal setting.
    ''' </summary>
    <WebServiceBinding(Name:="PortalSoap", [Namespace]:=Portal.ServiceNamespace)> _
    <DesignerCategory("code")> _
    Partial Public Class Portal
        Inherits SoapHttpClientProtocol

        ''' <summary>
        ''' One namespace is used for the binding, the SOAP action, request and response elements
        ''' and the ErrorReport XML type, so the messages stay consistent with one another.
        ''' </summary>
        Friend Const ServiceNamespace As String = "http://ralvelix.example/ApplicationServices/"

        ''' <summary>
        ''' The address is read from settings on each construction, so a changed setting affects
        ''' only clients created afterwards.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.Url = My.Settings.RALVELIX_RALVELIXApplicationServices_Portal
        End Sub

        ''' <summary>
        ''' Sends an error report to the Portal.
        ''' </summary>
        <SoapDocumentMethod(Portal.ServiceNamespace & "ReportError", RequestNamespace:=Portal.ServiceNamespace, ResponseNamespace:=Portal.ServiceNamespace, Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)> _
        Public Sub ReportError(ByVal report As ErrorReport)
            ' Invoke sends synchronously; the report is the one wrapped parameter, with literal
            ' XML serialization, and the method finds its SOAP action through the attribute above,
            ' namespace plus ReportError.
            Me.Invoke("ReportError", New Object() {report})
        End Sub

    End Class

    ''' <summary>
    ''' An application error as the Portal's ReportError operation receives it.
    ''' </summary>
    <Serializable()> _
    <XmlType([Namespace]:=Portal.ServiceNamespace)> _
    Partial Public Class ErrorReport
        ''' <summary>
        ''' XmlSerializer writes these public read/write properties as elements in the service
        ''' namespace; renaming one changes the element name the service receives.
        ''' </summary>
        Public Property ApplicationFrameworkVersion As String
        Public Property ComputerName As String
        Public Property ContactNumber As String
        Public Property ErrorMessage As String
        Public Property ExceptionData As String
        Public Property ExceptionMessage As String
        Public Property ExceptionStackTrace As String
        ''' <summary>
        ''' The three numeric fields are Integer on the wire; other values are text.
        ''' </summary>
        Public Property FreeMemory As Integer
        Public Property LoggedInUser As String
        Public Property NumberOfProcessors As Integer
        Public Property PhysicalMemory As Integer
        Public Property ProcessorSpeed As String
        Public Property ProcessorType As String
        Public Property ProgramName As String
        Public Property ProgramVersion As String
        Public Property RmsVersion As String
        Public Property RuntimeVersion As String
        Public Property ServicePackLevel As String
        Public Property StoreName As String
        Public Property WindowsVersion As String
    End Class

    ''' <summary>
    ''' Holds the result array of a completed asynchronous call; Result calls
    ''' RaiseExceptionIfNecessary first, so reading it throws when the call failed or was cancelled.
    ''' </summary>
    Public Class DownloadApplicationCompletedEventArgs
        Inherits AsyncCompletedEventArgs

        ''' <summary>
        ''' Element 0 carries the operation's return value.
        ''' </summary>
        Private ReadOnly results() As Object

        ''' <summary>
        ''' Friend, so only code of this assembly creates these arguments.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Byte()
            Get
                Me.RaiseExceptionIfNecessary()
                ' The return value arrives as Object and is cast to a byte array; the download
                ' classes below share this pattern.
                Return CType(Me.results(0), Byte())
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same pattern as the class above, for a byte array result.
    ''' </summary>
    Public Class DownloadSpecificVersionOfApplicationCompletedEventArgs
        Inherits AsyncCompletedEventArgs

        Private ReadOnly results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Byte()
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), Byte())
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same pattern, but element 0 is converted with CStr, so the result is text.
    ''' </summary>
    Public Class ListAvailableApplicationsCompletedEventArgs
        Inherits AsyncCompletedEventArgs

        Private ReadOnly results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CStr(Me.results(0))
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same text-result pattern as the class above.
    ''' </summary>
    Public Class GetLatestVersionForApplicationCompletedEventArgs
        Inherits AsyncCompletedEventArgs

        Private ReadOnly results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CStr(Me.results(0))
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same text-result pattern; Result throws the stored error or a cancellation before giving the
    ''' text.
    ''' </summary>
    Public Class RequestActivationCodeCompletedEventArgs
        Inherits AsyncCompletedEventArgs

        Private ReadOnly results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CStr(Me.results(0))
            End Get
        End Property
    End Class

End Namespace
