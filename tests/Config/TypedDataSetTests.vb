Imports ConfigureServerSettings
Imports WindowsApplication1

Public Class TypedDataSetTests

    ' Written with its schema and read back, into a plain DataSet (typed by the schema alone) and a new typed one.
    Private Shared Function RoundTrip(Of T As {DataSet, New})(ByVal data As T) As T
        ' Both readers below parse this one text, so each sees the schema ahead of the rows and
        ' can rebuild the column types from it.
        Dim writer As New StringWriter
        data.WriteXml(writer, XmlWriteMode.WriteSchema)
        Dim plain As New DataSet
        plain.ReadXml(New StringReader(writer.ToString))
        ' Each column of each source table must come back with the same DataType, and each table
        ' with the same row count; if the schema dropped a column, Columns(name) gives Nothing and
        ' reading DataType throws.
        For Each table As DataTable In data.Tables
            For Each column As DataColumn In table.Columns
                Assert.Equal(column.DataType, plain.Tables(table.TableName).Columns(column.ColumnName).DataType)
            Next
            Assert.Equal(table.Rows.Count, plain.Tables(table.TableName).Rows.Count)
        Next
        ' The New constraint is what allows the typed copy to be created here, so callers get
        ' typed tables and FindByID on the result.
        Dim copy As New T
        copy.ReadXml(New StringReader(writer.ToString))
        Return copy
    End Function

    <Fact>
    Public Sub TestLindenDataSetFindsRowsByKeyAndReadsBackItsXml()
        Dim data As New TestLindenDataSet
        Dim publish As TestLindenDataSet.JobTypesRow = data.JobTypes.AddJobTypesRow("Publish", "web1", True, False)
        Dim other As TestLindenDataSet.JobTypesRow = data.JobTypes.AddJobTypesRow("Other", "web2", False, True)
        ' No ID is passed to AddJobTypesRow, yet the two rows differ, so the table generates the
        ' key itself.
        Assert.NotEqual(publish.ID, other.ID)
        Assert.Same(other, data.JobTypes.FindByID(other.ID))
        ' The copy is looked up by the original row's ID, which also checks that key values
        ' survive the round trip unchanged.
        Dim copy As TestLindenDataSet.JobTypesRow = RoundTrip(data).JobTypes.FindByID(publish.ID)
        Assert.Equal("Publish", copy.Name)
        Assert.Equal("web1", copy.Server)
        Assert.True(copy.ServerConcurrency)
        Assert.False(copy.FarmConcurrency)
    End Sub

    <Fact>
    Public Sub DataSet1FindsRowsByKeyFollowsItsRelationsAndReadsBackItsXml()
        Dim data As New DataSet1
        Dim publish As DataSet1.JobTypesRow = data.JobTypes.AddJobTypesRow("Publish", Nothing, True, False)
        Dim other As DataSet1.JobTypesRow = data.JobTypes.AddJobTypesRow("Other", "web1", False, True)
        ' Passing the parent row rather than an ID fills JobTypeID through FK_SubActions_JobTypes;
        ' the assertions below check that link from both ends.
        Dim upload As DataSet1.SubActionsRow = data.SubActions.AddSubActionsRow(publish, 1, "Upload", True, "stsadm -o uploadformtemplate")
        Dim job As DataSet1.JobsRow = data.Jobs.AddJobsRow(publish, 0, "New Job", False, "user", "a.xsn", "web1", New Date(2024, 5, 1))
        Assert.Same(other, data.JobTypes.FindByID(other.ID))
        Assert.Same(upload, data.SubActions.FindByID(upload.ID))
        Assert.Same(job, data.Jobs.FindByID(job.ID))
        Assert.Equal(publish.ID, upload.JobTypeID)
        Assert.Same(publish, upload.JobTypesRow)
        Assert.Same(publish, job.JobTypesRow)
        Assert.Equal({upload}, publish.GetSubActionsRows)
        Assert.Equal({job}, publish.GetJobsRows)
        Assert.Empty(other.GetJobsRows)
        ' Reassigning the parent through the typed property rewrites the foreign key column, so
        ' after the round trip this job is found under other, not publish.
        job.JobTypesRow = other
        Assert.Equal(other.ID, job.JobTypeID)

        Dim copy As DataSet1 = RoundTrip(data)
        Assert.Equal("stsadm -o uploadformtemplate", copy.JobTypes.FindByID(publish.ID).GetSubActionsRows.Single.CommandLine)
        Assert.Equal(New Date(2024, 5, 1), copy.JobTypes.FindByID(other.ID).GetJobsRows.Single.Started)
        ' The names are fixed, and so is their order: sub actions first, then jobs.
        Assert.Equal({"FK_SubActions_JobTypes", "FK_Jobs_JobTypes"}, copy.Relations.Cast(Of DataRelation).Select(Function(r) r.RelationName).ToArray)
    End Sub

    <Fact>
    Public Sub InfoPathFormsPublisherDataSet1FindsRowsByKeyAndReadsBackItsXml()
        Dim data As New InfoPathFormsPublisherDataSet1
        ' Unlike the other data sets, this one takes ID as its first argument, so the test chooses
        ' keys 1 and 2 itself.
        data.SubActions.AddSubActionsRow(1, 1, 1, "Upload", True, "stsadm -o uploadformtemplate -filename ""%Filename%""")
        Dim activate As InfoPathFormsPublisherDataSet1.SubActionsRow = data.SubActions.AddSubActionsRow(2, 1, 2, "Activate", False, "stsadm -o activateformtemplate")
        Assert.Same(activate, data.SubActions.FindByID(2))
        ' Key 2 is already taken, so the primary key refuses the row with ConstraintException.
        Assert.Throws(Of ConstraintException)(Sub() data.SubActions.AddSubActionsRow(2, 1, 3, "Again", False, "x"))
        Dim copy As InfoPathFormsPublisherDataSet1.SubActionsRow = RoundTrip(data).SubActions.FindByID(1)
        Assert.Equal("stsadm -o uploadformtemplate -filename ""%Filename%""", copy.CommandLine)
        Assert.True(copy.GateKeeper)
        Assert.Equal(1, copy.RunOrder)
    End Sub
End Class
