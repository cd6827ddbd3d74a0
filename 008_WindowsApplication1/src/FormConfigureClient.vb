''' <summary>
''' Keeps a list of web server entries for the caller. On load it copies thisServers, so the caller
''' must set that field before showing the form. Add, edit and delete each open a
''' ConfigureClientsServerSettings dialog or act on the selected row, change the copy, then rebuild
''' the list box from it. OK assigns the copy to thisServers, while Cancel closes and leaves
''' thisServers unchanged.
''' </summary>
Public Class FormConfigureClient
    Public thisServers As List(Of InfoPathHelperSettings.WebServers)
    Dim myServers As List(Of InfoPathHelperSettings.WebServers)

    Private Sub Configure_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Changes go to a copy, which reaches the caller only when OK hands it back.
        myServers = New List(Of InfoPathHelperSettings.WebServers)(thisServers)
        ReloadListBox()
    End Sub

    Private Sub ServersListBox_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ServersListBox.DoubleClick
        EditItem()
    End Sub

    Private Sub buttonAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonAdd.Click
        Dim ConfigureClientsServerForm As New ConfigureClientsServerSettings
        ConfigureClientsServerForm.ShowDialog()
        ' A new entry is kept only if its Sitename is non-empty, so a dialog closed with no site
        ' name adds nothing.
        If ConfigureClientsServerForm.ThisServer.Sitename.Length > 0 Then
            myServers.Add(ConfigureClientsServerForm.ThisServer)
            ReloadListBox()
        End If
        ConfigureClientsServerForm.Dispose()
    End Sub

    Private Sub buttonEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonEdit.Click
        EditItem()
    End Sub

    Private Sub buttonDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonDelete.Click
        If ServersListBox.SelectedIndex >= 0 Then
            ' List box rows are in the same order as myServers, so the selected index addresses
            ' the matching entry.
            myServers.Remove(myServers.Item(ServersListBox.SelectedIndex))
            ReloadListBox()
        End If
    End Sub

    Private Sub EditItem()
        Debug.Print(ServersListBox.SelectedIndex)
        If ServersListBox.SelectedIndex >= 0 Then
            Dim ConfigureClientsServerForm As New ConfigureClientsServerSettings
            ConfigureClientsServerForm.ThisServer = myServers.Item(ServersListBox.SelectedIndex)
            ConfigureClientsServerForm.ShowDialog()
            ' The dialog's ThisServer is written back however the dialog was closed. The index is
            ' still valid because the list box is rebuilt only afterwards.
            myServers.Item(ServersListBox.SelectedIndex) = ConfigureClientsServerForm.ThisServer
            ConfigureClientsServerForm.Dispose()
            ReloadListBox()
        End If
    End Sub

    Private Sub ReloadListBox()
        Dim TempServer As New InfoPathHelperSettings.WebServers
        Dim selectedIndex As Integer
        selectedIndex = ServersListBox.SelectedIndex
        ServersListBox.Items.Clear()
        For Each TempServer In myServers
            ServersListBox.Items.Add(TempServer.Sitename)
        Next
        ' This keeps the old selection if that row still exists and otherwise selects the last
        ' row. For example, deleting row 2 of 3 leaves 2 rows, so row 1 is selected.
        If selectedIndex < ServersListBox.Items.Count Then
            ServersListBox.SelectedIndex = selectedIndex
        Else
            ServersListBox.SelectedIndex = ServersListBox.Items.Count - 1
        End If
    End Sub

    Private Sub buttonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonOK.Click
        thisServers = myServers
        Me.Close()
    End Sub

    Private Sub buttonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonCancel.Click
        Me.Close()
    End Sub
End Class
