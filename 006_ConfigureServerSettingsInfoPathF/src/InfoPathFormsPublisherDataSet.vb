Namespace Global.ConfigureServerSettings

    ''' <summary>
    ''' The table adapter's typed DataSet: 005's DataSet1 (JobTypes, SubActions and Jobs of the
    ''' InfoPathFormsPublisher database) under the name the adapter uses.
    ''' </summary>
    Public Class InfoPathFormsPublisherDataSet
        Inherits Global.WindowsApplication1.DataSet1
    End Class
End Namespace
