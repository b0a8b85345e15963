Namespace RALVELIX.Common.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DatabaseConnectionControl
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim lblConnectionTimeout As System.Windows.Forms.Label
        Dim lblDatabase As System.Windows.Forms.Label
        Dim lblPassword As System.Windows.Forms.Label
        Dim lblServerName As System.Windows.Forms.Label
        Dim lblUserName As System.Windows.Forms.Label
        Me.grpRMSConnection = New System.Windows.Forms.GroupBox
        Me.btnAdvanced = New System.Windows.Forms.Button
        Me.btnTestConnection = New System.Windows.Forms.Button
        Me.txtTimeout = New System.Windows.Forms.TextBox
        Me.txtDatabase = New System.Windows.Forms.TextBox
        Me.txtPassword = New System.Windows.Forms.TextBox
        Me.txtUserName = New System.Windows.Forms.TextBox
        Me.txtServerName = New System.Windows.Forms.TextBox
        Me.bsDatabase = New System.Windows.Forms.BindingSource(Me.components)
        lblConnectionTimeout = New System.Windows.Forms.Label
        lblDatabase = New System.Windows.Forms.Label
        lblPassword = New System.Windows.Forms.Label
        lblUserName = New System.Windows.Forms.Label
        lblServerName = New System.Windows.Forms.Label
        Me.grpRMSConnection.SuspendLayout()
        CType(Me.bsDatabase, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpRMSConnection
        '
        Me.grpRMSConnection.Controls.Add(Me.btnAdvanced)
        Me.grpRMSConnection.Controls.Add(Me.btnTestConnection)
        Me.grpRMSConnection.Controls.Add(lblConnectionTimeout)
        Me.grpRMSConnection.Controls.Add(lblDatabase)
        Me.grpRMSConnection.Controls.Add(lblPassword)
        Me.grpRMSConnection.Controls.Add(lblUserName)
        Me.grpRMSConnection.Controls.Add(lblServerName)
        Me.grpRMSConnection.Controls.Add(Me.txtTimeout)
        Me.grpRMSConnection.Controls.Add(Me.txtDatabase)
        Me.grpRMSConnection.Controls.Add(Me.txtPassword)
        Me.grpRMSConnection.Controls.Add(Me.txtUserName)
        Me.grpRMSConnection.Controls.Add(Me.txtServerName)
        Me.grpRMSConnection.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpRMSConnection.Location = New System.Drawing.Point(0, 0)
        Me.grpRMSConnection.Name = "grpRMSConnection"
        Me.grpRMSConnection.Size = New System.Drawing.Size(300, 250)
        Me.grpRMSConnection.TabIndex = 0
        Me.grpRMSConnection.TabStop = False
        Me.grpRMSConnection.Text = "Database Server"
        '
        'btnAdvanced
        '
        Me.btnAdvanced.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAdvanced.Location = New System.Drawing.Point(6, 214)
        Me.btnAdvanced.Name = "btnAdvanced"
        Me.btnAdvanced.Size = New System.Drawing.Size(90, 30)
        Me.btnAdvanced.TabIndex = 11
        Me.btnAdvanced.Text = "Advanced..."
        Me.btnAdvanced.UseVisualStyleBackColor = True
        '
        'btnTestConnection
        '
        Me.btnTestConnection.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTestConnection.Location = New System.Drawing.Point(119, 149)
        Me.btnTestConnection.Name = "btnTestConnection"
        Me.btnTestConnection.Size = New System.Drawing.Size(175, 30)
        Me.btnTestConnection.TabIndex = 10
        Me.btnTestConnection.Text = "&Test Database Connection"
        Me.btnTestConnection.UseVisualStyleBackColor = True
        '
        'lblConnectionTimeout
        '
        lblConnectionTimeout.AutoSize = True
        lblConnectionTimeout.Location = New System.Drawing.Point(6, 126)
        lblConnectionTimeout.Name = "lblConnectionTimeout"
        lblConnectionTimeout.Size = New System.Drawing.Size(105, 13)
        lblConnectionTimeout.TabIndex = 8
        lblConnectionTimeout.Text = "Connection Time&out:"
        '
        'lblDatabase
        '
        lblDatabase.AutoSize = True
        lblDatabase.Location = New System.Drawing.Point(6, 100)
        lblDatabase.Name = "lblDatabase"
        lblDatabase.Size = New System.Drawing.Size(56, 13)
        lblDatabase.TabIndex = 6
        lblDatabase.Text = "&Database:"
        '
        'lblPassword
        '
        lblPassword.AutoSize = True
        lblPassword.Location = New System.Drawing.Point(6, 74)
        lblPassword.Name = "lblPassword"
        lblPassword.Size = New System.Drawing.Size(56, 13)
        lblPassword.TabIndex = 4
        lblPassword.Text = "&Password:"
        '
        'lblUserName
        '
        lblUserName.AutoSize = True
        lblUserName.Location = New System.Drawing.Point(6, 48)
        lblUserName.Name = "lblUserName"
        lblUserName.Size = New System.Drawing.Size(63, 13)
        lblUserName.TabIndex = 2
        lblUserName.Text = "User &Name:"
        '
        'lblServerName
        '
        lblServerName.AutoSize = True
        lblServerName.Location = New System.Drawing.Point(6, 22)
        lblServerName.Name = "lblServerName"
        lblServerName.Size = New System.Drawing.Size(72, 13)
        lblServerName.TabIndex = 0
        lblServerName.Text = "&Server Name:"
        '
        'txtTimeout
        '
        Me.txtTimeout.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTimeout.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsDatabase, "Timeout", True))
        Me.txtTimeout.Location = New System.Drawing.Point(119, 123)
        Me.txtTimeout.Name = "txtTimeout"
        Me.txtTimeout.Size = New System.Drawing.Size(175, 20)
        Me.txtTimeout.TabIndex = 9
        Me.txtTimeout.Text = "15"
        Me.txtTimeout.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDatabase
        '
        Me.txtDatabase.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDatabase.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsDatabase, "DatabaseName", True))
        Me.txtDatabase.Location = New System.Drawing.Point(119, 97)
        Me.txtDatabase.Name = "txtDatabase"
        Me.txtDatabase.Size = New System.Drawing.Size(175, 20)
        Me.txtDatabase.TabIndex = 7
        '
        'txtPassword
        '
        Me.txtPassword.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPassword.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsDatabase, "Password", True))
        Me.txtPassword.Location = New System.Drawing.Point(119, 71)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.Size = New System.Drawing.Size(175, 20)
        Me.txtPassword.TabIndex = 5
        Me.txtPassword.UseSystemPasswordChar = True
        '
        'txtUserName
        '
        Me.txtUserName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtUserName.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsDatabase, "UserName", True))
        Me.txtUserName.Location = New System.Drawing.Point(119, 45)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(175, 20)
        Me.txtUserName.TabIndex = 3
        '
        'txtServerName
        '
        Me.txtServerName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtServerName.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsDatabase, "Server", True))
        Me.txtServerName.Location = New System.Drawing.Point(119, 19)
        Me.txtServerName.Name = "txtServerName"
        Me.txtServerName.Size = New System.Drawing.Size(175, 20)
        Me.txtServerName.TabIndex = 1
        '
        'bsDatabase
        '
        Me.bsDatabase.DataSource = GetType(RALVELIX.Common.IInternalDatabaseConnection)
        '
        'DatabaseConnectionControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.grpRMSConnection)
        Me.Name = "DatabaseConnectionControl"
        Me.Size = New System.Drawing.Size(300, 250)
        Me.grpRMSConnection.ResumeLayout(False)
        Me.grpRMSConnection.PerformLayout()
        CType(Me.bsDatabase, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpRMSConnection As System.Windows.Forms.GroupBox
    Friend WithEvents btnAdvanced As System.Windows.Forms.Button
    Friend WithEvents btnTestConnection As System.Windows.Forms.Button
    Friend WithEvents txtTimeout As System.Windows.Forms.TextBox
    Friend WithEvents txtDatabase As System.Windows.Forms.TextBox
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents txtUserName As System.Windows.Forms.TextBox
    Friend WithEvents txtServerName As System.Windows.Forms.TextBox
    Friend WithEvents bsDatabase As System.Windows.Forms.BindingSource
End Class
End Namespace
