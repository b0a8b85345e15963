<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RalvelixStateComboBox
    Inherits System.Windows.Forms.ComboBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.SuspendLayout()
		'
		'RalvelixStateComboBox
		'
		Me.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
		Me.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
		Me.ResumeLayout(False)

	End Sub
End Class
