<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormJobDetails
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormJobDetails))
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtJobType = New System.Windows.Forms.TextBox
        Me.txtFilename = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtUser = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtComputer = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.JobListView = New System.Windows.Forms.ListView
        Me.IconStatus = New System.Windows.Forms.ColumnHeader
        Me.JobStep = New System.Windows.Forms.ColumnHeader
        Me.Action = New System.Windows.Forms.ColumnHeader
        Me.StartTime = New System.Windows.Forms.ColumnHeader
        Me.Status = New System.Windows.Forms.ColumnHeader
        Me.Response = New System.Windows.Forms.ColumnHeader
        Me.txtJobID = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtStatus = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.buttonRefresh = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(54, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Job Type:"
        '
        'txtJobType
        '
        Me.txtJobType.Location = New System.Drawing.Point(69, 6)
        Me.txtJobType.Name = "txtJobType"
        Me.txtJobType.ReadOnly = True
        Me.txtJobType.Size = New System.Drawing.Size(160, 20)
        Me.txtJobType.TabIndex = 1
        '
        'txtFilename
        '
        Me.txtFilename.Location = New System.Drawing.Point(312, 6)
        Me.txtFilename.Name = "txtFilename"
        Me.txtFilename.ReadOnly = True
        Me.txtFilename.Size = New System.Drawing.Size(160, 20)
        Me.txtFilename.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(255, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(52, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Filename:"
        '
        'txtUser
        '
        Me.txtUser.Location = New System.Drawing.Point(69, 41)
        Me.txtUser.Name = "txtUser"
        Me.txtUser.ReadOnly = True
        Me.txtUser.Size = New System.Drawing.Size(160, 20)
        Me.txtUser.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 44)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(32, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "User:"
        '
        'txtComputer
        '
        Me.txtComputer.Location = New System.Drawing.Point(312, 41)
        Me.txtComputer.Name = "txtComputer"
        Me.txtComputer.ReadOnly = True
        Me.txtComputer.Size = New System.Drawing.Size(160, 20)
        Me.txtComputer.TabIndex = 7
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(255, 44)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(55, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Computer:"
        '
        'JobListView
        '
        Me.JobListView.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.JobListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.IconStatus, Me.JobStep, Me.Action, Me.StartTime, Me.Status, Me.Response})
        Me.JobListView.Location = New System.Drawing.Point(15, 113)
        Me.JobListView.Name = "JobListView"
        Me.JobListView.Size = New System.Drawing.Size(508, 176)
        Me.JobListView.TabIndex = 8
        Me.JobListView.UseCompatibleStateImageBehavior = False
        Me.JobListView.View = System.Windows.Forms.View.Details
        '
        'IconStatus
        '
        Me.IconStatus.Text = ""
        Me.IconStatus.Width = 24
        '
        'JobStep
        '
        Me.JobStep.Text = "Step"
        Me.JobStep.Width = 35
        '
        'Action
        '
        Me.Action.Text = "Action"
        Me.Action.Width = 90
        '
        'StartTime
        '
        Me.StartTime.Text = "Time"
        Me.StartTime.Width = 90
        '
        'Status
        '
        Me.Status.Text = "Status"
        Me.Status.Width = 150
        '
        'Response
        '
        Me.Response.Text = "Response"
        Me.Response.Width = 300
        '
        'txtJobID
        '
        Me.txtJobID.Location = New System.Drawing.Point(69, 76)
        Me.txtJobID.Name = "txtJobID"
        Me.txtJobID.ReadOnly = True
        Me.txtJobID.Size = New System.Drawing.Size(50, 20)
        Me.txtJobID.TabIndex = 10
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 79)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(38, 13)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "JobID:"
        '
        'txtStatus
        '
        Me.txtStatus.Location = New System.Drawing.Point(312, 76)
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.ReadOnly = True
        Me.txtStatus.Size = New System.Drawing.Size(160, 20)
        Me.txtStatus.TabIndex = 12
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(255, 79)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(40, 13)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "Status:"
        '
        'buttonRefresh
        '
        Me.buttonRefresh.Image = CType(resources.GetObject("buttonRefresh.Image"), System.Drawing.Image)
        Me.buttonRefresh.Location = New System.Drawing.Point(489, 6)
        Me.buttonRefresh.Name = "buttonRefresh"
        Me.buttonRefresh.Size = New System.Drawing.Size(42, 40)
        Me.buttonRefresh.TabIndex = 0
        '
        'FormJobDetails
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(543, 301)
        Me.Controls.Add(Me.buttonRefresh)
        Me.Controls.Add(Me.txtStatus)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtJobID)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.JobListView)
        Me.Controls.Add(Me.txtComputer)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtUser)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtFilename)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtJobType)
        Me.Controls.Add(Me.Label1)
        Me.Name = "FormJobDetails"
        Me.Text = "JobDetails"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtJobType As System.Windows.Forms.TextBox
    Friend WithEvents txtFilename As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtUser As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtComputer As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents JobListView As System.Windows.Forms.ListView
    Friend WithEvents txtJobID As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents IconStatus As System.Windows.Forms.ColumnHeader
    Friend WithEvents JobStep As System.Windows.Forms.ColumnHeader
    Friend WithEvents Action As System.Windows.Forms.ColumnHeader
    Friend WithEvents StartTime As System.Windows.Forms.ColumnHeader
    Friend WithEvents Status As System.Windows.Forms.ColumnHeader
    Friend WithEvents Response As System.Windows.Forms.ColumnHeader
    Friend WithEvents txtStatus As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents buttonRefresh As System.Windows.Forms.Button
End Class
