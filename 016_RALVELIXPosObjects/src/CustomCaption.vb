''' <summary>
''' Holds one caption text together with the style that identifies it, as an editable business
''' object. The only constructor is Protected Friend, so instances come from this assembly or from
''' derived classes. CustomCaptionCollection keys these captions by Style.
''' </summary>
<Serializable()> _
Public Class CustomCaption
    Inherits Data.BusinessObjectBase(Of CustomCaption)


#Region " Constructors "

    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1704:IdentifiersShouldBeSpelledCorrectly", MessageId:="0#hqid", Justification:="Design choice.")> _
    Protected Friend Sub New(ByVal hqid As Int32, ByVal id As Int32)
        MyBase.New()
        m_Caption = String.Empty
        m_HQID = hqid
        m_ID = id
    End Sub

#End Region

#Region " Member Variables "

    Private m_ID As Int32
    Private m_HQID As Int32
    ''' <summary>
    ''' Key under which CustomCaptionCollection stores this caption.
    ''' </summary>
    Private m_Style As CustomCaptionStyle
    Private m_Caption As String

#End Region

#Region " Public Interface "

#Region " Business Rules "

    ''' <summary>
    ''' Caption has only a 50-character limit and no required rule, so an empty caption is allowed.
    ''' </summary>
    Protected Overrides Sub AddBusinessRules()
        ValidationRules.AddRule(AddressOf Data.Validation.CommonRules.StringMaxLength, New Data.Validation.MaxLengthRuleArgs("Caption", 50))
    End Sub

#End Region

#End Region

#Region " Business Methods "

    Public Overrides Function GetIdValue() As Integer
        Return Id
    End Function

    ' provides an override of the ToString function to
    ' provide a means of identifying the object
    Public Overrides Function ToString() As String
        Return Caption
    End Function

    Public Property Caption() As String
        Get
            Return m_Caption
        End Get
        Set(ByVal value As String)
            ' Nothing is stored as an empty string, so with the constructor's initial value
            ' ToString never returns Nothing.
            If value Is Nothing Then value = String.Empty
            SetProperty("Caption", m_Caption, value)
        End Set
    End Property

    Public ReadOnly Property HqId() As Int32
        Get
            Return m_HQID
        End Get
    End Property

    Public ReadOnly Property Id() As Int32
        Get
            Return m_ID
        End Get
    End Property

    Public Property Style() As CustomCaptionStyle
        Get
            Return m_Style
        End Get
        Set(ByVal value As CustomCaptionStyle)
            SetProperty("Style", m_Style, value)
        End Set
    End Property

#End Region

End Class
