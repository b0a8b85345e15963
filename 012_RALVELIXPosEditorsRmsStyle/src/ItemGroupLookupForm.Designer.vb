<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ItemGroupLookupForm
    Inherits EntityLookupForm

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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'EntityLookupControl
        '
        Me.EntityLookupControl.Margin = New System.Windows.Forms.Padding(3)
        Me.EntityLookupControl.Size = New System.Drawing.Size(320, 308)
        '
        'CopyButton
        '
        Me.CopyButton.Location = New System.Drawing.Point(242, 162)
        Me.CopyButton.Visible = True
        '
        'PropertiesButton
        '
        Me.PropertiesButton.Location = New System.Drawing.Point(242, 126)
        Me.PropertiesButton.Visible = True
        '
        'DeleteButton
        '
        Me.DeleteButton.Location = New System.Drawing.Point(242, 90)
        Me.DeleteButton.Visible = True
        '
        'NewButton
        '
        Me.NewButton.Enabled = False
        Me.NewButton.Location = New System.Drawing.Point(242, 54)
        Me.NewButton.Visible = True
        '
        'OkButton
        '
        Me.OkButton.Location = New System.Drawing.Point(146, 326)
        '
        'SearchButton
        '
        Me.SearchButton.Enabled = False
        Me.SearchButton.Location = New System.Drawing.Point(242, 18)
        Me.SearchButton.Visible = True
        '
        'CloseButton
        '
        Me.CloseButton.Location = New System.Drawing.Point(242, 326)
        '
        'ItemGroupLookupForm
        '
        Me.AcceptButton = Nothing
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(344, 368)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MinimumSize = New System.Drawing.Size(300, 200)
        Me.Name = "ItemGroupLookupForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "DepartmentOrCategoryList"
        Me.ResumeLayout(False)

    End Sub

End Class
