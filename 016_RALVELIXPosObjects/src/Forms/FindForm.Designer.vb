Imports System.ComponentModel
Imports System.Windows.Forms
Imports RALVELIX.Common.Forms

Namespace Forms

  <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
  Partial Class FindForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
      Me.components = New System.ComponentModel.Container
      Dim lblSearch As System.Windows.Forms.Label
      Dim lblFields As System.Windows.Forms.Label
      Me.cmbSearch = New System.Windows.Forms.ComboBox
      Me.btnCancel = New System.Windows.Forms.Button
      Me.btnOk = New System.Windows.Forms.Button
      Me.btnFindNow = New System.Windows.Forms.Button
      Me.btnNewSearch = New System.Windows.Forms.Button
      Me.clbFields = New System.Windows.Forms.CheckedListBox
      Me.rdgvResults = New RALVELIX.Common.Forms.RalvelixDataGridView
      Me.bsResults = New System.Windows.Forms.BindingSource(Me.components)
      Me.lblResults = New System.Windows.Forms.Label
      Me.llAll = New System.Windows.Forms.LinkLabel
      Me.llNone = New System.Windows.Forms.LinkLabel
      Me.lblEnterCriteria = New System.Windows.Forms.Label
      lblSearch = New System.Windows.Forms.Label
      lblFields = New System.Windows.Forms.Label
      CType(Me.rdgvResults, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.bsResults, System.ComponentModel.ISupportInitialize).BeginInit()
      Me.SuspendLayout()
      '
      'lblSearch
      '
      lblSearch.AutoSize = True
      lblSearch.Location = New System.Drawing.Point(12, 9)
      lblSearch.Name = "lblSearch"
      lblSearch.Size = New System.Drawing.Size(102, 13)
      lblSearch.TabIndex = 0
      lblSearch.Text = "Look for the p&hrase:"
      '
      'lblFields
      '
      lblFields.AutoSize = True
      lblFields.Location = New System.Drawing.Point(12, 49)
      lblFields.Name = "lblFields"
      lblFields.Size = New System.Drawing.Size(73, 13)
      lblFields.TabIndex = 2
      lblFields.Text = "&In the Field(s):"
      '
      'cmbSearch
      '
      Me.cmbSearch.FormattingEnabled = True
      Me.cmbSearch.Location = New System.Drawing.Point(12, 25)
      Me.cmbSearch.Name = "cmbSearch"
      Me.cmbSearch.Size = New System.Drawing.Size(186, 21)
      Me.cmbSearch.TabIndex = 1
      '
      'btnCancel
      '
      Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.btnCancel.Location = New System.Drawing.Point(640, 224)
      Me.btnCancel.Name = "btnCancel"
      Me.btnCancel.Size = New System.Drawing.Size(90, 30)
      Me.btnCancel.TabIndex = 12
      Me.btnCancel.Text = "&Cancel"
      Me.btnCancel.UseVisualStyleBackColor = True
      '
      'btnOk
      '
      Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.btnOk.Enabled = False
      Me.btnOk.Location = New System.Drawing.Point(544, 224)
      Me.btnOk.Name = "btnOk"
      Me.btnOk.Size = New System.Drawing.Size(90, 30)
      Me.btnOk.TabIndex = 11
      Me.btnOk.Text = "&Ok"
      Me.btnOk.UseVisualStyleBackColor = True
      '
      'btnFindNow
      '
      Me.btnFindNow.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
      Me.btnFindNow.Location = New System.Drawing.Point(12, 224)
      Me.btnFindNow.Name = "btnFindNow"
      Me.btnFindNow.Size = New System.Drawing.Size(90, 30)
      Me.btnFindNow.TabIndex = 6
      Me.btnFindNow.Text = "&Find Now"
      Me.btnFindNow.UseVisualStyleBackColor = True
      '
      'btnNewSearch
      '
      Me.btnNewSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
      Me.btnNewSearch.Enabled = False
      Me.btnNewSearch.Location = New System.Drawing.Point(108, 224)
      Me.btnNewSearch.Name = "btnNewSearch"
      Me.btnNewSearch.Size = New System.Drawing.Size(90, 30)
      Me.btnNewSearch.TabIndex = 7
      Me.btnNewSearch.Text = "New &Search"
      Me.btnNewSearch.UseVisualStyleBackColor = True
      '
      'clbFields
      '
      Me.clbFields.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                  Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
      Me.clbFields.CheckOnClick = True
      Me.clbFields.FormattingEnabled = True
      Me.clbFields.IntegralHeight = False
      Me.clbFields.Location = New System.Drawing.Point(12, 65)
      Me.clbFields.Name = "clbFields"
      Me.clbFields.Size = New System.Drawing.Size(186, 153)
      Me.clbFields.TabIndex = 5
      '
      'rdgvResults
      '
      Me.rdgvResults.AllowUserToAddRows = False
      Me.rdgvResults.AllowUserToDeleteRows = False
      Me.rdgvResults.AllowUserToResizeRows = False
      Me.rdgvResults.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                  Or System.Windows.Forms.AnchorStyles.Left) _
                  Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.rdgvResults.AutoGenerateColumns = False
      Me.rdgvResults.BackgroundColor = System.Drawing.SystemColors.Window
      Me.rdgvResults.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
      Me.rdgvResults.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
      Me.rdgvResults.DataSource = Me.bsResults
      Me.rdgvResults.Location = New System.Drawing.Point(204, 25)
      Me.rdgvResults.MultiSelect = False
      Me.rdgvResults.Name = "rdgvResults"
      Me.rdgvResults.ReadOnly = True
      Me.rdgvResults.RowHeadersVisible = False
      Me.rdgvResults.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
      Me.rdgvResults.Size = New System.Drawing.Size(526, 193)
      Me.rdgvResults.TabIndex = 9
      '
      'lblResults
      '
      Me.lblResults.AutoSize = True
      Me.lblResults.Location = New System.Drawing.Point(201, 9)
      Me.lblResults.Name = "lblResults"
      Me.lblResults.Size = New System.Drawing.Size(97, 13)
      Me.lblResults.TabIndex = 8
      Me.lblResults.Text = "Search Results (0):"
      '
      'llAll
      '
      Me.llAll.ActiveLinkColor = System.Drawing.Color.Blue
      Me.llAll.AutoSize = True
      Me.llAll.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
      Me.llAll.Location = New System.Drawing.Point(141, 49)
      Me.llAll.Name = "llAll"
      Me.llAll.Size = New System.Drawing.Size(18, 13)
      Me.llAll.TabIndex = 3
      Me.llAll.TabStop = True
      Me.llAll.Text = "&All"
      '
      'llNone
      '
      Me.llNone.ActiveLinkColor = System.Drawing.Color.Blue
      Me.llNone.AutoSize = True
      Me.llNone.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
      Me.llNone.Location = New System.Drawing.Point(165, 49)
      Me.llNone.Name = "llNone"
      Me.llNone.Size = New System.Drawing.Size(33, 13)
      Me.llNone.TabIndex = 4
      Me.llNone.TabStop = True
      Me.llNone.Text = "&None"
      '
      'lblEnterCriteria
      '
      Me.lblEnterCriteria.AutoSize = True
      Me.lblEnterCriteria.BackColor = System.Drawing.SystemColors.Window
      Me.lblEnterCriteria.Location = New System.Drawing.Point(219, 49)
      Me.lblEnterCriteria.Margin = New System.Windows.Forms.Padding(18, 0, 3, 0)
      Me.lblEnterCriteria.Name = "lblEnterCriteria"
      Me.lblEnterCriteria.Size = New System.Drawing.Size(174, 13)
      Me.lblEnterCriteria.TabIndex = 10
      Me.lblEnterCriteria.Text = "Enter your search criteria to begin..."
      '
      'FindForm
      '
      Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
      Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
      Me.ClientSize = New System.Drawing.Size(742, 266)
      Me.Controls.Add(Me.clbFields)
      Me.Controls.Add(Me.rdgvResults)
      Me.Controls.Add(Me.lblEnterCriteria)
      Me.Controls.Add(Me.llNone)
      Me.Controls.Add(Me.llAll)
      Me.Controls.Add(Me.lblResults)
      Me.Controls.Add(lblFields)
      Me.Controls.Add(Me.btnNewSearch)
      Me.Controls.Add(Me.btnFindNow)
      Me.Controls.Add(Me.btnOk)
      Me.Controls.Add(Me.btnCancel)
      Me.Controls.Add(Me.cmbSearch)
      Me.Controls.Add(lblSearch)
      Me.MinimumSize = New System.Drawing.Size(750, 300)
      Me.Name = "FindForm"
      Me.ShowIcon = False
      Me.ShowInTaskbar = False
      Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
      Me.Text = "FindForm"
      CType(Me.rdgvResults, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.bsResults, System.ComponentModel.ISupportInitialize).EndInit()
      Me.ResumeLayout(False)
      Me.PerformLayout()

    End Sub
    Protected Friend WithEvents cmbSearch As System.Windows.Forms.ComboBox
    Protected Friend WithEvents btnCancel As System.Windows.Forms.Button
    Protected Friend WithEvents btnOk As System.Windows.Forms.Button
    Protected Friend WithEvents btnFindNow As System.Windows.Forms.Button
    Protected Friend WithEvents btnNewSearch As System.Windows.Forms.Button
    Protected Friend WithEvents clbFields As System.Windows.Forms.CheckedListBox
    Protected Friend WithEvents rdgvResults As RALVELIX.Common.Forms.RalvelixDataGridView
    Protected Friend WithEvents lblResults As System.Windows.Forms.Label
    Protected Friend WithEvents llAll As System.Windows.Forms.LinkLabel
    Protected Friend WithEvents llNone As System.Windows.Forms.LinkLabel
    Protected Friend WithEvents bsResults As System.Windows.Forms.BindingSource
    Protected Friend WithEvents lblEnterCriteria As System.Windows.Forms.Label
  End Class
End Namespace
