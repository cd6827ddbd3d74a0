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
        Me.Label1 = New System.Windows.Forms.Label
        Me.TextBoxDBConnection = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.TextBoxFileCache = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.TextBoxSharePointBINDirectory = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.TextBoxFormGroup = New System.Windows.Forms.TextBox
        Me.DataGridViewJobTypes = New System.Windows.Forms.DataGridView
        Me.ButtonAdd = New System.Windows.Forms.Button
        Me.ButtonSave = New System.Windows.Forms.Button
        Me.JobTypesAdapter = New ConfigureServerSettings.InfoPathFormsPublisherDataSetTableAdapters.JobTypesTableAdapter
        CType(Me.DataGridViewJobTypes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "DBConnection"
        '
        'TextBoxDBConnection
        '
        Me.TextBoxDBConnection.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxDBConnection.Location = New System.Drawing.Point(160, 12)
        Me.TextBoxDBConnection.Name = "TextBoxDBConnection"
        Me.TextBoxDBConnection.Size = New System.Drawing.Size(512, 20)
        Me.TextBoxDBConnection.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 41)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(52, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "FileCache"
        '
        'TextBoxFileCache
        '
        Me.TextBoxFileCache.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxFileCache.Location = New System.Drawing.Point(160, 38)
        Me.TextBoxFileCache.Name = "TextBoxFileCache"
        Me.TextBoxFileCache.Size = New System.Drawing.Size(512, 20)
        Me.TextBoxFileCache.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 67)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(120, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "SharePointBINDirectory"
        '
        'TextBoxSharePointBINDirectory
        '
        Me.TextBoxSharePointBINDirectory.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxSharePointBINDirectory.Location = New System.Drawing.Point(160, 64)
        Me.TextBoxSharePointBINDirectory.Name = "TextBoxSharePointBINDirectory"
        Me.TextBoxSharePointBINDirectory.Size = New System.Drawing.Size(512, 20)
        Me.TextBoxSharePointBINDirectory.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 93)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(55, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "FormGroup"
        '
        'TextBoxFormGroup
        '
        Me.TextBoxFormGroup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxFormGroup.Location = New System.Drawing.Point(160, 90)
        Me.TextBoxFormGroup.Name = "TextBoxFormGroup"
        Me.TextBoxFormGroup.Size = New System.Drawing.Size(512, 20)
        Me.TextBoxFormGroup.TabIndex = 7
        '
        'DataGridViewJobTypes
        '
        Me.DataGridViewJobTypes.AllowUserToAddRows = False
        Me.DataGridViewJobTypes.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridViewJobTypes.Location = New System.Drawing.Point(12, 116)
        Me.DataGridViewJobTypes.Name = "DataGridViewJobTypes"
        Me.DataGridViewJobTypes.Size = New System.Drawing.Size(660, 254)
        Me.DataGridViewJobTypes.TabIndex = 8
        '
        'ButtonAdd
        '
        Me.ButtonAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonAdd.Location = New System.Drawing.Point(12, 376)
        Me.ButtonAdd.Name = "ButtonAdd"
        Me.ButtonAdd.Size = New System.Drawing.Size(100, 23)
        Me.ButtonAdd.TabIndex = 9
        Me.ButtonAdd.Text = "Add Job Type"
        Me.ButtonAdd.UseVisualStyleBackColor = True
        '
        'ButtonSave
        '
        Me.ButtonSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonSave.Location = New System.Drawing.Point(597, 376)
        Me.ButtonSave.Name = "ButtonSave"
        Me.ButtonSave.Size = New System.Drawing.Size(75, 23)
        Me.ButtonSave.TabIndex = 10
        Me.ButtonSave.Text = "Save"
        Me.ButtonSave.UseVisualStyleBackColor = True
        '
        'JobTypesAdapter
        '
        Me.JobTypesAdapter.ClearBeforeFill = True
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(684, 411)
        Me.Controls.Add(Me.ButtonSave)
        Me.Controls.Add(Me.ButtonAdd)
        Me.Controls.Add(Me.DataGridViewJobTypes)
        Me.Controls.Add(Me.TextBoxFormGroup)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.TextBoxSharePointBINDirectory)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TextBoxFileCache)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TextBoxDBConnection)
        Me.Controls.Add(Me.Label1)
        Me.Name = "Form1"
        Me.Text = "Configure Server Settings"
        CType(Me.DataGridViewJobTypes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBoxDBConnection As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBoxFileCache As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBoxSharePointBINDirectory As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBoxFormGroup As System.Windows.Forms.TextBox
    Friend WithEvents DataGridViewJobTypes As System.Windows.Forms.DataGridView
    Friend WithEvents ButtonAdd As System.Windows.Forms.Button
    Friend WithEvents ButtonSave As System.Windows.Forms.Button
    Friend WithEvents JobTypesAdapter As ConfigureServerSettings.InfoPathFormsPublisherDataSetTableAdapters.JobTypesTableAdapter
End Class
