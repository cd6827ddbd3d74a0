' Edits a list of web server entries on a working copy, shown one site name per row in a list box.
' Add and Edit open a ConfigureClientsServerSettings dialog. Delete removes the selected entry,
' and each change rebuilds the list box. The caller must set thisServers before the form loads.
' After the form closes, the caller reads thisServers, which holds the edited list only when OK
' was pressed.
Imports InfoPathHelperSettings


Public Class FormConfigureClient


    Public thisServers As List(Of WebServers)
    Dim myServers As List(Of WebServers)

    Private Sub Configure_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Changes go to a copy, which reaches the caller only when OK hands it back.
        myServers = New List(Of WebServers)(thisServers)

        ReloadListBox()
    End Sub

    Private Sub ServersListBox_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ServersListBox.DoubleClick
        EditItem()
    End Sub

    Private Sub buttonAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonAdd.Click
        Dim newForm As New ConfigureClientsServerSettings

        newForm.ShowDialog()

        ' A new server is added only when the dialog returns a non-empty site name.
        If newForm.ThisServer.Sitename.Length > 0 Then
            myServers.Add(newForm.ThisServer)
            ReloadListBox()
        End If
        newForm.Dispose()

    End Sub

    Private Sub buttonEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonEdit.Click
        EditItem()

    End Sub

    Private Sub buttonDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonDelete.Click
        If ServersListBox.SelectedIndex >= 0 Then
            ' Rows are filled in myServers order, so the selected row index addresses the matching
            ' server.
            myServers.Remove(myServers(ServersListBox.SelectedIndex))
            ReloadListBox()

        End If

    End Sub

    Private Sub EditItem()
        If ServersListBox.SelectedIndex >= 0 Then
            Dim newForm As New ConfigureClientsServerSettings
            newForm.ThisServer = myServers(ServersListBox.SelectedIndex)

            newForm.ShowDialog()

            ' Whatever server the dialog holds is written back to the same slot, whichever way the
            ' dialog closed.
            myServers(ServersListBox.SelectedIndex) = newForm.ThisServer
            newForm.Dispose()
            ReloadListBox()

        End If
    End Sub

    Private Sub ReloadListBox()
        Dim TempServer As New WebServers
        Dim selectedIndex As Integer

        selectedIndex = ServersListBox.SelectedIndex

        ServersListBox.Items.Clear()

        For Each TempServer In myServers

            ServersListBox.Items.Add(TempServer.Sitename)
        Next

        ' With no selection, selectedIndex is -1 and the selection stays cleared. After deleting the
        ' last row, selectedIndex equals Count, so the new last row is selected.
        If selectedIndex < ServersListBox.Items.Count Then
            ServersListBox.SelectedIndex = selectedIndex
        Else
            ServersListBox.SelectedIndex = ServersListBox.Items.Count - 1
        End If
    End Sub

    Private Sub buttonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonOK.Click
        ' The caller's original list stays untouched on Cancel. On OK, thisServers is replaced by
        ' the working list itself.
        thisServers = myServers
        Me.Close()
    End Sub

    Private Sub buttonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonCancel.Click
        Me.Close()
    End Sub
End Class
