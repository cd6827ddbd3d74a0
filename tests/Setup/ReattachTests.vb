Imports System.Data.SqlClient

' SQLSetup's Detach and Deploy again (the same sp_detach_db and sp_attach_db, the file deleted and copied in between)
' while a pooled connection opened before the Detach waits in the pool, as the web service's do.
Public Class ReattachTests
    <Fact>
    Public Sub PooledConnectionReadsTheCopyAttachedAgain()
        TestServers.EnsureSqlServer()
        Dim installer As String = Path.Combine(TestServers.PartFolder("011_SQLSetup"), "src", "bin", "Debug", "net48", "InfoPathFormsPublisher_Data.MDF")
        Dim data As String = Path.Combine(Path.GetDirectoryName(TestServers.FileCache), "Reattach_Data.MDF")
        ' Pooling is on only for the Reattach connections; master uses Pooling=false so that its
        ' connection never waits in the pool.
        Dim pooled As String = TestServers.ConnectionString.Replace("InfoPathFormsPublisher", "Reattach") & ";Pooling=true"
        Using master As New SqlConnection(TestServers.ConnectionString.Replace("InfoPathFormsPublisher", "master") & ";Pooling=false")
            master.Open()
            ' One command is built and run for both attaches, so the second attach uses exactly
            ' the file names of the first.
            Dim attach As New SqlCommand("EXEC sp_attach_db 'Reattach', '" & data & "', '" & data & ".LDF'", master)
            File.Copy(installer, data)
            attach.ExecuteNonQuery()
            Try
                Using c As New SqlConnection(pooled)
                    c.Open()
                    ' The Delete empties JobTypes in this copy, and disposing c puts its
                    ' connection back in the pool; a count of 1 later can therefore only come from
                    ' the fresh copy.
                    Call New SqlCommand("Delete From JobTypes", c).ExecuteNonQuery()
                End Using
                Call New SqlCommand("EXEC sp_detach_db 'Reattach', 'false'", master).ExecuteNonQuery()
                File.Delete(data)
                File.Copy(installer, data)
                attach.ExecuteNonQuery()
                Using c As New SqlConnection(pooled)
                    c.Open()
                    ' Opening from the same pool must reach the copy attached again, which has one
                    ' JobTypes row.
                    Assert.Equal(1, CInt(New SqlCommand("Select Count(*) From JobTypes", c).ExecuteScalar()))
                End Using
            Finally
                ' This detaches and deletes whatever happens, so File.Copy can write the same path
                ' on the next run.
                Call New SqlCommand("EXEC sp_detach_db 'Reattach', 'false'", master).ExecuteNonQuery()
                File.Delete(data)
            End Try
        End Using
    End Sub
End Class
