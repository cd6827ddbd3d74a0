Imports InfoPathHelperSettings

''' <summary>
''' The machine's server settings and the database's job types, shown together and saved together.
''' </summary>
Public Class Form1

    Friend ReadOnly Settings As New AppSettings
    Friend JobTypes As InfoPathFormsPublisherDataSet.JobTypesDataTable

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Settings.LoadServerSettings()
        TextBoxDBConnection.Text = Settings.Server.DBConnection
        TextBoxFileCache.Text = Settings.Server.FileCache
        TextBoxSharePointBINDirectory.Text = Settings.Server.SharePointBINDirectory
        TextBoxFormGroup.Text = Settings.Server.FormGroup
        Try
            JobTypes = JobTypesAdapter.GetData
        Catch ex As Exception
            ' The server settings stay open to edit; the job types wait for a database that answers.
            ButtonAdd.Enabled = False
            MsgBox("Cannot read the job types from the database at the moment. The server settings can still be saved." & _
                        vbCrLf & vbCrLf & "(Error:" & ex.Message & ")", MsgBoxStyle.Exclamation)
            Return
        End Try
        ' A new row starts with the values the database needs.
        JobTypes.NameColumn.DefaultValue = ""
        For Each column As Data.DataColumn In JobTypes.Columns
            If column.DataType Is GetType(Boolean) Then column.DefaultValue = False
        Next
        DataGridViewJobTypes.DataSource = JobTypes
    End Sub

    ' Mono's grid stores its new-row line as two rows, so new job types come from the Add button.
    Private Sub ButtonAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonAdd.Click
        JobTypes.Rows.Add(JobTypes.NewRow)
    End Sub

    Private Sub ButtonSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonSave.Click
        Settings.Server.DBConnection = TextBoxDBConnection.Text
        Settings.Server.FileCache = TextBoxFileCache.Text
        Settings.Server.SharePointBINDirectory = TextBoxSharePointBINDirectory.Text
        Settings.Server.FormGroup = TextBoxFormGroup.Text
        Settings.SaveServerSettings()
        If JobTypes Is Nothing Then Return
        BindingContext(JobTypes).EndCurrentEdit()
        JobTypesAdapter.Update(JobTypes)
    End Sub
End Class
