Imports InfoPathHelperSettings
Imports ConfigureServerSettings.InfoPathFormsPublisherDataSetTableAdapters

''' <summary>
''' The machine's server settings and the database's job types, shown together and saved together.
''' </summary>
Public Class Form1
    Inherits Form

    Friend ReadOnly Settings As New AppSettings
    Friend ReadOnly JobTypesAdapter As New JobTypesTableAdapter
    Friend JobTypes As InfoPathFormsPublisherDataSet.JobTypesDataTable
    Friend ReadOnly TextBoxDBConnection, TextBoxFileCache, TextBoxSharePointBINDirectory, TextBoxFormGroup As New TextBox
    ' Mono's grid stores its new-row line as two rows, so new job types come from the Add button.
    Friend ReadOnly DataGridViewJobTypes As New DataGridView With {.Dock = DockStyle.Fill, .AllowUserToAddRows = False}
    Friend WithEvents ButtonAdd As New Button With {.Text = "Add Job Type", .Dock = DockStyle.Bottom}
    Friend WithEvents ButtonSave As New Button With {.Text = "Save", .Dock = DockStyle.Bottom}

    Public Sub New()
        Text = "Configure Server Settings"
        Size = New Size(700, 450)
        Dim panel As New TableLayoutPanel With {.Dock = DockStyle.Top, .ColumnCount = 2, .AutoSize = True}
        panel.ColumnStyles.Add(New ColumnStyle(SizeType.AutoSize))
        panel.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100))
        Dim names As String() = {"DBConnection", "FileCache", "SharePointBINDirectory", "FormGroup"}
        Dim boxes As TextBox() = {TextBoxDBConnection, TextBoxFileCache, TextBoxSharePointBINDirectory, TextBoxFormGroup}
        For i As Integer = 0 To 3
            panel.Controls.Add(New Label With {.Text = names(i), .AutoSize = True, .Anchor = AnchorStyles.Left})
            boxes(i).Dock = DockStyle.Fill
            panel.Controls.Add(boxes(i))
        Next
        Controls.AddRange(New Control() {DataGridViewJobTypes, panel, ButtonAdd, ButtonSave})
    End Sub

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Settings.LoadServerSettings()
        TextBoxDBConnection.Text = Settings.Server.DBConnection
        TextBoxFileCache.Text = Settings.Server.FileCache
        TextBoxSharePointBINDirectory.Text = Settings.Server.SharePointBINDirectory
        TextBoxFormGroup.Text = Settings.Server.FormGroup
        JobTypes = JobTypesAdapter.GetData
        ' A new row starts with the values the database needs.
        JobTypes.NameColumn.DefaultValue = ""
        For Each column As Data.DataColumn In JobTypes.Columns
            If column.DataType Is GetType(Boolean) Then column.DefaultValue = False
        Next
        DataGridViewJobTypes.DataSource = JobTypes
    End Sub

    Private Sub ButtonAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonAdd.Click
        JobTypes.Rows.Add(JobTypes.NewRow)
    End Sub

    Private Sub ButtonSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonSave.Click
        Settings.Server.DBConnection = TextBoxDBConnection.Text
        Settings.Server.FileCache = TextBoxFileCache.Text
        Settings.Server.SharePointBINDirectory = TextBoxSharePointBINDirectory.Text
        Settings.Server.FormGroup = TextBoxFormGroup.Text
        Settings.SaveServerSettings()
        BindingContext(JobTypes).EndCurrentEdit()
        JobTypesAdapter.Update(JobTypes)
    End Sub
End Class
