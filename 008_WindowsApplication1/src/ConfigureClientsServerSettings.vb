''' <summary>
''' Edits one web server's site name, user name and password: loading copies ThisServer into the
''' three boxes, OK builds ThisServer afresh from them and closes, and Cancel only closes.
''' </summary>
Public Class ConfigureClientsServerSettings

    ' The server shown on load and, after OK, the one entered. Left as it came on Cancel.
    Public ThisServer As New InfoPathHelperSettings.WebServers

    Private Sub ConfigureClientsServerSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        textSitename.Text = ThisServer.Sitename
        textUsername.Text = ThisServer.Username
        textPassword.Text = ThisServer.Password
    End Sub

    Private Sub buttonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonOK.Click
        ' A fresh object, so the instance a caller assigned before showing the form keeps its old
        ' values.
        ThisServer = New InfoPathHelperSettings.WebServers
        ThisServer.Sitename = textSitename.Text
        ThisServer.Username = textUsername.Text
        ThisServer.Password = textPassword.Text
        Me.Close()
    End Sub

    Private Sub buttonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonCancel.Click
        Me.Close()
    End Sub
End Class
