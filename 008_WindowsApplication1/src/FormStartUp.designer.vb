<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormStartUp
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormStartUp))
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CancelJobToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowStatusToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.JobTypesMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.PublishToMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ConfigureToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NotificationOptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowAllNotificationsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowWarningNotificationsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowErrorNotificationsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.SeparatorToolStripMenuItem = New System.Windows.Forms.ToolStripSeparator()
        Me.QuitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.CheckNotifications = New System.Windows.Forms.Timer(Me.components)
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CancelJobToolStripMenuItem, Me.ShowStatusToolStripMenuItem, Me.JobTypesMenu, Me.PublishToMenu, Me.NotificationOptionsToolStripMenuItem, Me.ToolStripSeparator1, Me.SeparatorToolStripMenuItem, Me.QuitToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(169, 148)
        '
        'CancelJobToolStripMenuItem
        '
        Me.CancelJobToolStripMenuItem.Enabled = False
        Me.CancelJobToolStripMenuItem.Name = "CancelJobToolStripMenuItem"
        Me.CancelJobToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.CancelJobToolStripMenuItem.Text = "&Cancel Job"
        Me.CancelJobToolStripMenuItem.Visible = False
        '
        'ShowStatusToolStripMenuItem
        '
        Me.ShowStatusToolStripMenuItem.Name = "ShowStatusToolStripMenuItem"
        Me.ShowStatusToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.ShowStatusToolStripMenuItem.Text = "&Show Status"
        '
        'JobTypesMenu
        '
        Me.JobTypesMenu.Name = "JobTypesMenu"
        Me.JobTypesMenu.Size = New System.Drawing.Size(168, 22)
        Me.JobTypesMenu.Text = "Job Type"
        '
        'PublishToMenu
        '
        Me.PublishToMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator2, Me.ConfigureToolStripMenuItem})
        Me.PublishToMenu.Name = "PublishToMenu"
        Me.PublishToMenu.Size = New System.Drawing.Size(168, 22)
        Me.PublishToMenu.Text = "&Publish To"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(130, 6)
        '
        'ConfigureToolStripMenuItem
        '
        Me.ConfigureToolStripMenuItem.Name = "ConfigureToolStripMenuItem"
        Me.ConfigureToolStripMenuItem.Size = New System.Drawing.Size(133, 22)
        Me.ConfigureToolStripMenuItem.Text = "Configure..."
        '
        'NotificationOptionsToolStripMenuItem
        '
        Me.NotificationOptionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ShowAllNotificationsToolStripMenuItem, Me.ShowWarningNotificationsToolStripMenuItem, Me.ShowErrorNotificationsToolStripMenuItem})
        Me.NotificationOptionsToolStripMenuItem.Name = "NotificationOptionsToolStripMenuItem"
        Me.NotificationOptionsToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.NotificationOptionsToolStripMenuItem.Text = "&Notification Options"
        '
        'ShowAllNotificationsToolStripMenuItem
        '
        Me.ShowAllNotificationsToolStripMenuItem.Name = "ShowAllNotificationsToolStripMenuItem"
        Me.ShowAllNotificationsToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me.ShowAllNotificationsToolStripMenuItem.Text = "&Show All Notifications"
        '
        'ShowWarningNotificationsToolStripMenuItem
        '
        Me.ShowWarningNotificationsToolStripMenuItem.Name = "ShowWarningNotificationsToolStripMenuItem"
        Me.ShowWarningNotificationsToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me.ShowWarningNotificationsToolStripMenuItem.Text = "Show &Warning Notifications"
        '
        'ShowErrorNotificationsToolStripMenuItem
        '
        Me.ShowErrorNotificationsToolStripMenuItem.Name = "ShowErrorNotificationsToolStripMenuItem"
        Me.ShowErrorNotificationsToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me.ShowErrorNotificationsToolStripMenuItem.Text = "Show &Error Notifications"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(165, 6)
        '
        'SeparatorToolStripMenuItem
        '
        Me.SeparatorToolStripMenuItem.Name = "SeparatorToolStripMenuItem"
        Me.SeparatorToolStripMenuItem.Size = New System.Drawing.Size(165, 6)
        '
        'QuitToolStripMenuItem
        '
        Me.QuitToolStripMenuItem.Name = "QuitToolStripMenuItem"
        Me.QuitToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.QuitToolStripMenuItem.Text = "&Quit"
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.Text = "NotifyIcon1"
        Me.NotifyIcon1.Visible = True
        '
        'CheckNotifications
        '
        Me.CheckNotifications.Interval = 1000
        '
        'FormStartUp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(293, 86)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FormStartUp"
        Me.ShowInTaskbar = False
        Me.Text = "StartUp"
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CancelJobToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShowStatusToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PublishToMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NotificationOptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShowAllNotificationsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShowWarningNotificationsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShowErrorNotificationsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SeparatorToolStripMenuItem As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents QuitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents CheckNotifications As System.Windows.Forms.Timer
    Friend WithEvents JobTypesMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ConfigureToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog

End Class
