Imports System.Data.SqlClient
Imports ConfigureServerSettings
Imports ConfigureServerSettings.InfoPathFormsPublisherDataSetTableAdapters
Imports InfoPathHelperSettings

Public Class JobTypesTableAdapterTests

    ''' <summary>
    ''' Shared with the form tests so every test talks to the same test database. It makes sure the
    ''' SQL Server is available before pointing the adapter at it.
    ''' </summary>
    Friend Shared Function NewAdapter() As JobTypesTableAdapter
        TestServers.EnsureSqlServer()
        Dim adapter As New JobTypesTableAdapter
        adapter.Connection = New SqlConnection(TestServers.ConnectionString)
        Return adapter
    End Function

    Private Shared Function Find(ByVal adapter As JobTypesTableAdapter, ByVal id As Integer) As InfoPathFormsPublisherDataSet.JobTypesRow
        ' It reloads the whole table on each call, so the row reflects the database and not a
        ' dataset the test has edited. It gives Nothing when the ID is gone, which the delete
        ' checks rely on.
        Return adapter.GetData.FindByID(id)
    End Function

    Private Shared Function InsertJobType(ByVal adapter As JobTypesTableAdapter, ByVal name As String) As Integer
        ' Insert returns the number of rows affected, not the new key. The arguments are name,
        ' server, server concurrency, farm concurrency and delete duplicates, so this row has no
        ' server and the last two flags set.
        Assert.Equal(1, adapter.Insert(name, Nothing, False, True, True))
        Dim table As New InfoPathFormsPublisherDataSet.JobTypesDataTable
        adapter.Fill(table)
        ' The ID is found by the unique name instead. Single throws if the name matches zero rows
        ' or more than one.
        Return table.Single(Function(r) r.Name = name).ID
    End Function

    <Fact>
    Public Sub JobTypeIsInsertedFilledUpdatedAndDeleted()
        Dim adapter As JobTypesTableAdapter = NewAdapter()
        ' A GUID in "N" format is 32 hex digits, so repeated or overlapping runs never share a
        ' name and the lookup by name stays unique.
        Dim name As String = "Type " & Guid.NewGuid.ToString("N")
        Dim id As Integer = InsertJobType(adapter, name)

        Dim data As New InfoPathFormsPublisherDataSet
        adapter.Fill(data.JobTypes)
        Dim row As InfoPathFormsPublisherDataSet.JobTypesRow = data.JobTypes.FindByID(id)
        Assert.True(row.IsServerNull)
        Assert.True(row.FarmConcurrency)
        Assert.Equal(True, row("DeleteDuplicates"))
        row.Server = "web1"
        row.ServerConcurrency = True
        ' Update(data) writes the edited row back using its original values, which match the
        ' database, so exactly one row changes.
        Assert.Equal(1, adapter.Update(data))
        Assert.Equal("web1", Find(adapter, id).Server)

        ' The arguments are five new values, then the ID and the five original values. The
        ' originals must equal the stored row ("web1" from the previous save) or nothing is
        ' updated.
        Assert.Equal(1, adapter.Update(name & "b", "web2", True, False, False, id, name, "web1", True, True, True))
        row = Find(adapter, id)
        Assert.Equal({name & "b", "web2", "True", "False", "False"}, {row.Name, row.Server, row.ServerConcurrency.ToString, row.FarmConcurrency.ToString, row("DeleteDuplicates").ToString})

        ' The typed add method takes four values here, so DeleteDuplicates is set through the
        ' indexer on the next line.
        Dim added As InfoPathFormsPublisherDataSet.JobTypesRow = data.JobTypes.AddJobTypesRow(name & "c", Nothing, False, False)
        added("DeleteDuplicates") = False
        Assert.Equal(1, adapter.Update(data.JobTypes))
        ' The check requires Update to write the key generated by the database back into the added
        ' row.
        Assert.True(added.ID > 0)
        Assert.Equal(name & "c", Find(adapter, added.ID).Name)

        Assert.Equal(1, adapter.Delete(id, name & "b", "web2", True, False, False))
        ' The original values passed must match the stored row exactly, including a null server,
        ' for the delete to hit it.
        Assert.Equal(1, adapter.Delete(added.ID, name & "c", Nothing, False, False, False))
        Assert.Null(Find(adapter, id))
        Assert.Null(Find(adapter, added.ID))
    End Sub

    <Fact>
    Public Sub StaleOriginalValuesUpdateAndDeleteNothing()
        Dim adapter As JobTypesTableAdapter = NewAdapter()
        Dim name As String = "Type " & Guid.NewGuid.ToString("N")
        Dim id As Integer = InsertJobType(adapter, name)
        Dim first As InfoPathFormsPublisherDataSet.JobTypesDataTable = adapter.GetData
        ' Both tables hold the same original name, so whichever saves second is stale.
        Dim second As InfoPathFormsPublisherDataSet.JobTypesDataTable = adapter.GetData

        first.FindByID(id).Name = name & "a"
        Assert.Equal(1, adapter.Update(first))
        second.FindByID(id).Name = name & "b"
        ' The second table's original name no longer matches the database, whose name is now name
        ' & "a", so the adapter affects no row and throws.
        Assert.Throws(Of DBConcurrencyException)(Function() adapter.Update(second))
        ' With original name `name` against stored name & "a", this matches nothing and returns 0.
        Assert.Equal(0, adapter.Update(name & "b", Nothing, False, True, True, id, name, Nothing, False, True, True, id))
        ' The name now matches, but the original server "web1" does not match the stored null, so
        ' again 0.
        Assert.Equal(0, adapter.Update(name & "b", Nothing, False, True, True, id, name & "a", "web1", False, True, True))
        Assert.Equal(0, adapter.Delete(id, name, Nothing, False, True, True))
        Assert.Equal(name & "a", Find(adapter, id).Name)
        Assert.Equal(1, adapter.Delete(id, name & "a", Nothing, False, True, True))
    End Sub

    ' UpdateQuery, given whether the original server was null, for a job type without a server and then with one.
    <Fact>
    Public Sub UpdateQueryUpdatesTheJobType()
        Dim adapter As JobTypesTableAdapter = NewAdapter()
        Dim name As String = "Type " & Guid.NewGuid.ToString("N")
        Dim id As Integer = InsertJobType(adapter, name)
        ' Passing 1 says the original server was null, which is true for a fresh job type, so one
        ' row changes and the server becomes "web1".
        Assert.Equal(1, adapter.UpdateQuery(name & "b", "web1", False, True, True, id, name, 1, False, True, True, id))
        ' Passing 0 says the original server was not null, which matches "web1"; ServerConcurrency
        ' was stored False by the call above.
        Assert.Equal(1, adapter.UpdateQuery(name & "c", "web2", True, True, True, id, name & "b", 0, False, True, True, id))
        Dim row As InfoPathFormsPublisherDataSet.JobTypesRow = Find(adapter, id)
        Assert.Equal({name & "c", "web2", "True"}, {row.Name, row.Server, row.ServerConcurrency.ToString})
        ' Every original matches except the null flag, because the server is "web2", so no row
        ' changes.
        Assert.Equal(0, adapter.UpdateQuery(name & "d", Nothing, True, True, True, id, name & "c", 1, True, True, True, id))
        Assert.Equal(1, adapter.Delete(id, name & "c", "web2", True, True, True))
    End Sub
End Class

Public Class ConfigureServerSettingsFormTests

    <Fact>
    Public Sub FormSavesServerSettingsAndJobTypes()
        Dim adapter As JobTypesTableAdapter = JobTypesTableAdapterTests.NewAdapter()
        Dim before As New AppSettings
        before.LoadServerSettings()
        Dim name As String = "Type " & Guid.NewGuid.ToString("N")
        ' This row has no server and all flags False, matching the originals the cleanup loop
        ' below passes to Delete.
        adapter.Insert(name, Nothing, False, False, False)
        ' Finally restores the settings loaded before the form saved its own.
        Try
            Using form As New Form1
                ' The connection is replaced before Show because the assertions right after Show
                ' expect the grid filled from this database.
                form.JobTypesAdapter.Connection = New SqlConnection(TestServers.ConnectionString)
                form.Show()
                Assert.Equal(before.Server.DBConnection, form.TextBoxDBConnection.Text)
                Assert.Equal(before.Server.FormGroup, form.TextBoxFormGroup.Text)
                Dim grid As System.Windows.Forms.DataGridView = form.DataGridViewJobTypes
                ' The grid row is located by the row's position in the JobTypes table, so this
                ' assumes the grid lists rows in table order.
                Dim index As Integer = form.JobTypes.Rows.IndexOf(form.JobTypes.Single(Function(r) r.Name = name))
                grid.CurrentCell = grid.Rows(index).Cells("Name")
                grid.CurrentCell.Value = name & " edited"
                form.ButtonAdd.PerformClick()
                ' The row added by ButtonAdd is taken to be the last grid row.
                grid.CurrentCell = grid.Rows(grid.Rows.Count - 1).Cells("Name")
                grid.CurrentCell.Value = name & " added"
                form.TextBoxFormGroup.Text = "Edited Forms"
                form.ButtonSave.PerformClick()
            End Using
            Dim after As New AppSettings
            after.LoadServerSettings()
            Assert.Equal("Edited Forms", after.Server.FormGroup)
            ' Only the form group was edited, so the other settings must come back unchanged.
            Assert.Equal(before.Server.FileCache, after.Server.FileCache)
            Dim rows = adapter.GetData.Where(Function(r) r.Name.StartsWith(name)).OrderBy(Function(r) r.ID).ToList
            ' Ordering by ID puts the existing edited row before the one added in the form.
            Assert.Equal({name & " edited", name & " added"}, rows.Select(Function(r) r.Name))
            For Each row In rows
                adapter.Delete(row.ID, row.Name, Nothing, False, False, False)
            Next
        Finally
            before.SaveServerSettings()
        End Try
    End Sub

    <Fact>
    Public Sub FormWithNoDatabaseSaysSoAndSavesTheServerSettings()
        TestServers.EnsureSqlServer()
        Dim before As New AppSettings
        before.LoadServerSettings()
        Try
            ' Messages.Single below requires exactly one dialog while the form is open.
            Using dialogs As New Dialogs, form As New Form1
                ' Nothing listens on port 1.
                form.JobTypesAdapter.Connection = New SqlConnection("Data Source=127.0.0.1,1;Initial Catalog=InfoPathFormsPublisher;User ID=sa;Password=sa;Connect Timeout=1")
                form.Show()
                Assert.StartsWith("Cannot read the job types", dialogs.Messages.Single)
                Assert.Equal(before.Server.FileCache, form.TextBoxFileCache.Text)
                form.TextBoxFormGroup.Text = "Offline Forms"
                form.ButtonSave.PerformClick()
            End Using
            Dim after As New AppSettings
            after.LoadServerSettings()
            Assert.Equal("Offline Forms", after.Server.FormGroup)
            ' A failed job type load must not alter the stored connection setting when the form
            ' saves.
            Assert.Equal(before.Server.DBConnection, after.Server.DBConnection)
        Finally
            before.SaveServerSettings()
        End Try
    End Sub
End Class
