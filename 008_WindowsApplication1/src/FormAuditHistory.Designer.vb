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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormAuditHistory))
        Me.listViewActions = New System.Windows.Forms.ListView
        Me.IconStatus = New System.Windows.Forms.ColumnHeader
        Me.ID = New System.Windows.Forms.ColumnHeader
        Me.File = New System.Windows.Forms.ColumnHeader
        Me.User = New System.Windows.Forms.ColumnHeader
        Me.Computer = New System.Windows.Forms.ColumnHeader
        Me.Start = New System.Windows.Forms.ColumnHeader
        Me.Duration = New System.Windows.Forms.ColumnHeader
        Me.timerRefreshAudit = New System.Windows.Forms.Timer(Me.components)
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.Refresh = New System.Windows.Forms.ToolStripButton
        Me.AutoRefresh = New System.Windows.Forms.ToolStripButton
        Me.Separator1 = New System.Windows.Forms.ToolStripSeparator
        Me.UsersLabel = New System.Windows.Forms.ToolStripLabel
        Me.UsersCombo = New System.Windows.Forms.ToolStripComboBox
        Me.ClientLabel = New System.Windows.Forms.ToolStripLabel
        Me.ClientCombo = New System.Windows.Forms.ToolStripComboBox
        Me.JobTypeLabel = New System.Windows.Forms.ToolStripLabel
        Me.JobTypeCombo = New System.Windows.Forms.ToolStripComboBox
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.DaysLabel = New System.Windows.Forms.ToolStripLabel
        Me.DaysHistory = New System.Windows.Forms.ToolStripTextBox
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'listViewActions
        '
        Me.listViewActions.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.listViewActions.AutoArrange = False
        Me.listViewActions.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.IconStatus, Me.ID, Me.File, Me.User, Me.Computer, Me.Start, Me.Duration})
        Me.listViewActions.FullRowSelect = True
        Me.listViewActions.Location = New System.Drawing.Point(1, 28)
        Me.listViewActions.MultiSelect = False
        Me.listViewActions.Name = "listViewActions"
        Me.listViewActions.Size = New System.Drawing.Size(693, 268)
        Me.listViewActions.Sorting = System.Windows.Forms.SortOrder.Ascending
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
        'timerRefreshAudit
        '
        Me.timerRefreshAudit.Interval = 15000
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Refresh, Me.AutoRefresh, Me.Separator1, Me.UsersLabel, Me.UsersCombo, Me.ClientLabel, Me.ClientCombo, Me.JobTypeLabel, Me.JobTypeCombo, Me.ToolStripSeparator1, Me.DaysLabel, Me.DaysHistory})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(695, 25)
        Me.ToolStrip1.TabIndex = 8
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'Refresh
        '
        Me.Refresh.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Refresh.Image = CType(resources.GetObject("Refresh.Image"), System.Drawing.Image)
        Me.Refresh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Refresh.Name = "Refresh"
        Me.Refresh.Size = New System.Drawing.Size(23, 22)
        Me.Refresh.Text = "ToolStripButton1"
        Me.Refresh.ToolTipText = "Refresh"
        '
        'AutoRefresh
        '
        Me.AutoRefresh.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.AutoRefresh.Image = CType(resources.GetObject("AutoRefresh.Image"), System.Drawing.Image)
        Me.AutoRefresh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.AutoRefresh.Name = "AutoRefresh"
        Me.AutoRefresh.Size = New System.Drawing.Size(23, 22)
        Me.AutoRefresh.Text = "Auto Refresh"
        Me.AutoRefresh.ToolTipText = "Autorefreshes this page"
        '
        'Separator1
        '
        Me.Separator1.Name = "Separator1"
        Me.Separator1.Size = New System.Drawing.Size(6, 25)
        '
        'UsersLabel
        '
        Me.UsersLabel.Name = "UsersLabel"
        Me.UsersLabel.Size = New System.Drawing.Size(41, 22)
        Me.UsersLabel.Text = " Users:"
        Me.UsersLabel.ToolTipText = "Filter Users in List"
        '
        'UsersCombo
        '
        Me.UsersCombo.Name = "UsersCombo"
        Me.UsersCombo.Size = New System.Drawing.Size(121, 25)
        Me.UsersCombo.ToolTipText = "Filter Users in List"
        '
        'ClientLabel
        '
        Me.ClientLabel.Name = "ClientLabel"
        Me.ClientLabel.Size = New System.Drawing.Size(41, 22)
        Me.ClientLabel.Text = " Client:"
        Me.ClientLabel.ToolTipText = "Filter Client PCs in List"
        '
        'ClientCombo
        '
        Me.ClientCombo.Name = "ClientCombo"
        Me.ClientCombo.Size = New System.Drawing.Size(121, 25)
        Me.ClientCombo.ToolTipText = "Filter Client PCs in List"
        '
        'JobTypeLabel
        '
        Me.JobTypeLabel.Name = "JobTypeLabel"
        Me.JobTypeLabel.Size = New System.Drawing.Size(58, 22)
        Me.JobTypeLabel.Text = " Job Type:"
        Me.JobTypeLabel.ToolTipText = "Filter Job Types in List"
        '
        'JobTypeCombo
        '
        Me.JobTypeCombo.Name = "JobTypeCombo"
        Me.JobTypeCombo.Size = New System.Drawing.Size(121, 25)
        Me.JobTypeCombo.ToolTipText = "Filter Job Types in List"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'DaysLabel
        '
        Me.DaysLabel.Name = "DaysLabel"
        Me.DaysLabel.Size = New System.Drawing.Size(38, 22)
        Me.DaysLabel.Text = " Days:"
        Me.DaysLabel.ToolTipText = "Filter Number of Days in List"
        '
        'DaysHistory
        '
        Me.DaysHistory.MaxLength = 3
        Me.DaysHistory.Name = "DaysHistory"
        Me.DaysHistory.Size = New System.Drawing.Size(30, 25)
        Me.DaysHistory.Text = "30"
        Me.DaysHistory.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.DaysHistory.ToolTipText = "Filter Number of Days in List"
        '
        'FormAuditHistory
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(695, 299)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.listViewActions)
        Me.Name = "FormAuditHistory"
        Me.Text = "Job History"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents listViewActions As System.Windows.Forms.ListView
    Friend WithEvents IconStatus As System.Windows.Forms.ColumnHeader
    Friend WithEvents ID As System.Windows.Forms.ColumnHeader
    Friend WithEvents File As System.Windows.Forms.ColumnHeader
    Friend WithEvents Start As System.Windows.Forms.ColumnHeader
    Friend WithEvents Duration As System.Windows.Forms.ColumnHeader
    Friend WithEvents User As System.Windows.Forms.ColumnHeader
    Friend WithEvents Computer As System.Windows.Forms.ColumnHeader
    Friend WithEvents timerRefreshAudit As System.Windows.Forms.Timer
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents Refresh As System.Windows.Forms.ToolStripButton
    Friend WithEvents UsersLabel As System.Windows.Forms.ToolStripLabel
    Friend WithEvents UsersCombo As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents Separator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ClientLabel As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ClientCombo As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents JobTypeLabel As System.Windows.Forms.ToolStripLabel
    Friend WithEvents JobTypeCombo As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DaysLabel As System.Windows.Forms.ToolStripLabel
    Friend WithEvents DaysHistory As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents AutoRefresh As System.Windows.Forms.ToolStripButton
End Class
