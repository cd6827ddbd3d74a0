<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormAuditHistory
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
        Me.comboUsers = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.comboClients = New System.Windows.Forms.ComboBox
        Me.listViewActions = New System.Windows.Forms.ListView
        Me.IconStatus = New System.Windows.Forms.ColumnHeader
        Me.ID = New System.Windows.Forms.ColumnHeader
        Me.File = New System.Windows.Forms.ColumnHeader
        Me.User = New System.Windows.Forms.ColumnHeader
        Me.Computer = New System.Windows.Forms.ColumnHeader
        Me.Start = New System.Windows.Forms.ColumnHeader
        Me.Duration = New System.Windows.Forms.ColumnHeader
        Me.Label3 = New System.Windows.Forms.Label
        Me.comboJobType = New System.Windows.Forms.ComboBox
        Me.commandGo = New System.Windows.Forms.Button
        Me.timerRefreshAudit = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'comboUsers
        '
        Me.comboUsers.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboUsers.FormattingEnabled = True
        Me.comboUsers.Location = New System.Drawing.Point(46, 12)
        Me.comboUsers.Name = "comboUsers"
        Me.comboUsers.Size = New System.Drawing.Size(146, 21)
        Me.comboUsers.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(34, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Users"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(204, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(33, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Client"
        '
        'comboClients
        '
        Me.comboClients.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboClients.FormattingEnabled = True
        Me.comboClients.Location = New System.Drawing.Point(242, 12)
        Me.comboClients.Name = "comboClients"
        Me.comboClients.Size = New System.Drawing.Size(160, 21)
        Me.comboClients.TabIndex = 2
        '
        'listViewActions
        '
        Me.listViewActions.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.listViewActions.AutoArrange = False
        Me.listViewActions.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.IconStatus, Me.ID, Me.File, Me.User, Me.Computer, Me.Start, Me.Duration})
        Me.listViewActions.FullRowSelect = True
        Me.listViewActions.Location = New System.Drawing.Point(1, 58)
        Me.listViewActions.MultiSelect = False
        Me.listViewActions.Name = "listViewActions"
        Me.listViewActions.Size = New System.Drawing.Size(685, 243)
        Me.listViewActions.TabIndex = 4
        Me.listViewActions.UseCompatibleStateImageBehavior = False
        Me.listViewActions.View = System.Windows.Forms.View.Details
        '
        'IconStatus
        '
        Me.IconStatus.Text = ""
        Me.IconStatus.Width = 24
        '
        'ID
        '
        Me.ID.Text = "ID"
        Me.ID.Width = 30
        '
        'File
        '
        Me.File.Text = "File"
        Me.File.Width = 100
        '
        'User
        '
        Me.User.Text = "User"
        Me.User.Width = 140
        '
        'Computer
        '
        Me.Computer.Text = "Computer"
        Me.Computer.Width = 110
        '
        'Start
        '
        Me.Start.Text = "Start"
        Me.Start.Width = 100
        '
        'Duration
        '
        Me.Duration.Text = "Duration"
        Me.Duration.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Duration.Width = 53
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(425, 15)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(48, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "JobType"
        '
        'comboJobType
        '
        Me.comboJobType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboJobType.FormattingEnabled = True
        Me.comboJobType.Location = New System.Drawing.Point(480, 12)
        Me.comboJobType.Name = "comboJobType"
        Me.comboJobType.Size = New System.Drawing.Size(160, 21)
        Me.comboJobType.TabIndex = 5
        '
        'commandGo
        '
        Me.commandGo.Location = New System.Drawing.Point(646, 10)
        Me.commandGo.Name = "commandGo"
        Me.commandGo.Size = New System.Drawing.Size(33, 23)
        Me.commandGo.TabIndex = 7
        Me.commandGo.Text = "Go"
        Me.commandGo.UseVisualStyleBackColor = True
        '
        'timerRefreshAudit
        '
        Me.timerRefreshAudit.Interval = 2000
        '
        'AuditHistory
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(687, 304)
        Me.Controls.Add(Me.commandGo)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.comboJobType)
        Me.Controls.Add(Me.listViewActions)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.comboClients)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.comboUsers)
        Me.Name = "AuditHistory"
        Me.Text = "Job History"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents comboUsers As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents comboClients As System.Windows.Forms.ComboBox
    Friend WithEvents listViewActions As System.Windows.Forms.ListView
    Friend WithEvents IconStatus As System.Windows.Forms.ColumnHeader
    Friend WithEvents ID As System.Windows.Forms.ColumnHeader
    Friend WithEvents File As System.Windows.Forms.ColumnHeader
    Friend WithEvents Start As System.Windows.Forms.ColumnHeader
    Friend WithEvents Duration As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents comboJobType As System.Windows.Forms.ComboBox
    Friend WithEvents commandGo As System.Windows.Forms.Button
    Friend WithEvents User As System.Windows.Forms.ColumnHeader
    Friend WithEvents Computer As System.Windows.Forms.ColumnHeader
    Friend WithEvents timerRefreshAudit As System.Windows.Forms.Timer
End Class
