''' <summary>
''' Typed data set of the catalog PRIVAVIA: only the EMPLEADO table that EMPLEADOTableAdapter fills.
''' </summary>
Partial Public Class PRIVAVIADataSet
    Inherits DataSet

    Public Sub New()
        DataSetName = "PRIVAVIADataSet"
        Tables.Add(New EMPLEADODataTable())
    End Sub

    Partial Public Class EMPLEADODataTable
        Inherits DataTable

        Public Sub New()
            TableName = "EMPLEADO"
        End Sub
    End Class
End Class
