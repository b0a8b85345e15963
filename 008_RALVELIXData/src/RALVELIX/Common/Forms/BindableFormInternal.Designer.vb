Imports RALVELIX.Data
Namespace Global.RALVELIX.Common.Forms
Partial Class BindableFormInternal
    Inherits System.Windows.Forms.Form

#Region " Designer Maintained "

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)

        Try
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try

    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container
        Me.SuspendLayout()
        '
        'BindableForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(292, 266)
        Me.Name = "BindableForm"
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
End Namespace
