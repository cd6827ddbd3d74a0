<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.DeployManualOption = New System.Windows.Forms.RadioButton
        Me.DeployAutomaticOption = New System.Windows.Forms.RadioButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Deploy = New System.Windows.Forms.Button
        Me.DatabasePath = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.BrowseButton = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.CloseButton = New System.Windows.Forms.Button
        Me.Detach = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'DeployManualOption
        '
        Me.DeployManualOption.AutoSize = True
        Me.DeployManualOption.Location = New System.Drawing.Point(26, 47)
        Me.DeployManualOption.Name = "DeployManualOption"
        Me.DeployManualOption.Size = New System.Drawing.Size(188, 17)
        Me.DeployManualOption.TabIndex = 4
        Me.DeployManualOption.TabStop = True
        Me.DeployManualOption.Text = "I will deploy the database manually"
        Me.DeployManualOption.UseVisualStyleBackColor = True
        '
        'DeployAutomaticOption
        '
        Me.DeployAutomaticOption.AutoSize = True
        Me.DeployAutomaticOption.Checked = True
        Me.DeployAutomaticOption.Location = New System.Drawing.Point(26, 71)
        Me.DeployAutomaticOption.Name = "DeployAutomaticOption"
        Me.DeployAutomaticOption.Size = New System.Drawing.Size(187, 17)
        Me.DeployAutomaticOption.TabIndex = 5
        Me.DeployAutomaticOption.TabStop = True
        Me.DeployAutomaticOption.Text = "Deploy the database automatically"
        Me.DeployAutomaticOption.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Detach)
        Me.GroupBox1.Controls.Add(Me.Deploy)
        Me.GroupBox1.Controls.Add(Me.DatabasePath)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.BrowseButton)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 74)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(591, 111)
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.TabStop = False
        '
        'Deploy
        '
        Me.Deploy.Location = New System.Drawing.Point(505, 73)
        Me.Deploy.Name = "Deploy"
        Me.Deploy.Size = New System.Drawing.Size(75, 23)
        Me.Deploy.TabIndex = 8
        Me.Deploy.Text = "Deploy"
        Me.Deploy.UseVisualStyleBackColor = True
        '
        'DatabasePath
        '
        Me.DatabasePath.Location = New System.Drawing.Point(117, 26)
        Me.DatabasePath.Name = "DatabasePath"
        Me.DatabasePath.Size = New System.Drawing.Size(428, 20)
        Me.DatabasePath.TabIndex = 8
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(11, 29)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 13)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Database Location:"
        '
        'BrowseButton
        '
        Me.BrowseButton.Location = New System.Drawing.Point(551, 26)
        Me.BrowseButton.Name = "BrowseButton"
        Me.BrowseButton.Size = New System.Drawing.Size(29, 23)
        Me.BrowseButton.TabIndex = 6
        Me.BrowseButton.Text = "..."
        Me.BrowseButton.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(12, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(591, 26)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = resources.GetString("Label2.Text")
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(530, 191)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 10
        Me.CloseButton.Text = "Close"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'Detach
        '
        Me.Detach.Enabled = False
        Me.Detach.Location = New System.Drawing.Point(424, 73)
        Me.Detach.Name = "Detach"
        Me.Detach.Size = New System.Drawing.Size(75, 23)
        Me.Detach.TabIndex = 9
        Me.Detach.Text = "Detach"
        Me.Detach.UseVisualStyleBackColor = True
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(617, 225)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.DeployAutomaticOption)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.DeployManualOption)
        Me.Name = "Form1"
        Me.Text = "Deploy InfoPath Publisher Database"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents DeployManualOption As System.Windows.Forms.RadioButton
    Friend WithEvents DeployAutomaticOption As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Deploy As System.Windows.Forms.Button
    Friend WithEvents DatabasePath As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents BrowseButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents Detach As System.Windows.Forms.Button

End Class
