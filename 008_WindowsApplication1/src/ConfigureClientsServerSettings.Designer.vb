<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConfigureClientsServerSettings
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.labelSitename = New System.Windows.Forms.Label()
        Me.textSitename = New System.Windows.Forms.TextBox()
        Me.labelUsername = New System.Windows.Forms.Label()
        Me.textUsername = New System.Windows.Forms.TextBox()
        Me.labelPassword = New System.Windows.Forms.Label()
        Me.textPassword = New System.Windows.Forms.TextBox()
        Me.buttonOK = New System.Windows.Forms.Button()
        Me.buttonCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'labelSitename
        '
        Me.labelSitename.Location = New System.Drawing.Point(12, 15)
        Me.labelSitename.Size = New System.Drawing.Size(80, 20)
        Me.labelSitename.Text = "Sitename"
        '
        'textSitename
        '
        Me.textSitename.Location = New System.Drawing.Point(100, 12)
        Me.textSitename.Name = "textSitename"
        Me.textSitename.Size = New System.Drawing.Size(260, 20)
        '
        'labelUsername
        '
        Me.labelUsername.Location = New System.Drawing.Point(12, 41)
        Me.labelUsername.Size = New System.Drawing.Size(80, 20)
        Me.labelUsername.Text = "Username"
        '
        'textUsername
        '
        Me.textUsername.Location = New System.Drawing.Point(100, 38)
        Me.textUsername.Name = "textUsername"
        Me.textUsername.Size = New System.Drawing.Size(260, 20)
        '
        'labelPassword
        '
        Me.labelPassword.Location = New System.Drawing.Point(12, 67)
        Me.labelPassword.Size = New System.Drawing.Size(80, 20)
        Me.labelPassword.Text = "Password"
        '
        'textPassword
        '
        Me.textPassword.Location = New System.Drawing.Point(100, 64)
        Me.textPassword.Name = "textPassword"
        Me.textPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.textPassword.Size = New System.Drawing.Size(260, 20)
        '
        'buttonOK
        '
        Me.buttonOK.Location = New System.Drawing.Point(204, 96)
        Me.buttonOK.Name = "buttonOK"
        Me.buttonOK.Size = New System.Drawing.Size(75, 23)
        Me.buttonOK.Text = "OK"
        '
        'buttonCancel
        '
        Me.buttonCancel.Location = New System.Drawing.Point(285, 96)
        Me.buttonCancel.Name = "buttonCancel"
        Me.buttonCancel.Size = New System.Drawing.Size(75, 23)
        Me.buttonCancel.Text = "Cancel"
        '
        'ConfigureClientsServerSettings
        '
        Me.AcceptButton = Me.buttonOK
        Me.CancelButton = Me.buttonCancel
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(372, 131)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.labelSitename, Me.textSitename, Me.labelUsername, Me.textUsername, Me.labelPassword, Me.textPassword, Me.buttonOK, Me.buttonCancel})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ConfigureClientsServerSettings"
        Me.Text = "Server Settings"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents labelSitename As System.Windows.Forms.Label
    Friend WithEvents textSitename As System.Windows.Forms.TextBox
    Friend WithEvents labelUsername As System.Windows.Forms.Label
    Friend WithEvents textUsername As System.Windows.Forms.TextBox
    Friend WithEvents labelPassword As System.Windows.Forms.Label
    Friend WithEvents textPassword As System.Windows.Forms.TextBox
    Friend WithEvents buttonOK As System.Windows.Forms.Button
    Friend WithEvents buttonCancel As System.Windows.Forms.Button

End Class
