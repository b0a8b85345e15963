''' <summary>
''' Event parameters for OnLookupSelectionMade event.
''' </summary>
<Serializable()> _
<System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)> _
Public Class SelectionMadeEventArgs(Of T)
    Inherits EventArgs

    ''' <summary>
    ''' The class is marked Serializable, so serializing an instance needs the runtime type of
    ''' the selection to be serializable as well.
    ''' </summary>
    Private m_Selection As T

    ''' <summary>
    ''' Initializes a new instance of the <see cref="SelectionMadeEventArgs" /> class.
    ''' </summary>
    ''' <param name="selection">Selected Business Object.</param>
    Public Sub New(ByVal selection As T)
        MyBase.New()
        Me.m_Selection = selection
    End Sub

#Region "Properites"
    ''' <summary>
    ''' Gets or sets the selection.
    ''' </summary>
    ''' <value>The selection.</value>
    Public ReadOnly Property Selection() As T
        Get
            Return Me.m_Selection
        End Get
    End Property
#End Region

End Class' SelectionMadeEventArgs
