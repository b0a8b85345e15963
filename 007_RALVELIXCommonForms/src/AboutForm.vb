#Region "Imports Statements"

Imports System.Windows.Forms
Imports RALVELIX.Common
Imports RALVELIX.Win32Interop

#End Region
 
''' <summary>
''' Sealed dialog whose labels and title are filled at load time from the assembly's product info
''' and resource strings, and which callers open through ShowAsDialog.
''' </summary>
Public NotInheritable Class AboutForm

#Region "Private Event Handlers"

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click

        Me.Close()

    End Sub

    Private Sub llEmail_Click(ByVal sender As Object, ByVal e As EventArgs) Handles llEmail.Click

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        Try
            Process.Start("mailto:" & _
                llEmail.Text & "?subject=SUPPORT: " & _
                My.Application.Info.ProductName & " " & _
                My.Application.Info.Version.ToString)

        Finally
            ' Restored in Finally so a failing Process.Start never leaves the wait cursor showing.
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try

    End Sub

    Private Sub llWebSite_Click(ByVal sender As Object, ByVal e As EventArgs) Handles llWebSite.Click

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        Try
            ' The label text goes straight to the shell, so it must be something the system can
            ' launch, such as a web address.
            Process.Start(llWebSite.Text)

        Finally
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try

    End Sub

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        Try
            ' Base OnLoad runs first, so Load handlers still see the designer texts.
            MyBase.OnLoad(e)

            ' Suspending layout means the four text changes below cause only one layout pass, at
            ' ResumeLayout.
            Me.SuspendLayout()

            Me.Text = My.Resources.About & " " & My.Application.Info.ProductName

            Me.lblApplicationName.Text = My.Application.Info.ProductName
            Me.lblVersion.Text = My.Resources.Version & ": " & My.Application.Info.Version.ToString
            Me.lblCopyright.Text = My.Application.Info.Copyright
            Me.txtDescription.Text = My.Application.Info.Description

            Me.ResumeLayout()

        Finally
            ' Restored even if loading throws.
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try

    End Sub

#End Region

#Region "Public Static Methods"

    Public Shared Function ShowAsDialog() As DialogResult

        ' Passing Nothing means no explicit owner window is given.
        Return ShowAsDialog(Nothing)

    End Function

    Public Shared Function ShowAsDialog(ByVal parent As System.Windows.Forms.IWin32Window) As DialogResult

        Using frm As New AboutForm

            ' Using disposes the form, since closing a dialog shown with ShowDialog does not.
            Return frm.ShowDialog(parent)

        End Using

    End Function

#End Region

End Class
