Namespace Global.CoreDB
    Partial Public Class PresTentDS
        Inherits System.Data.DataSet
        Partial Public Class spDebugRow
            Inherits System.Data.DataRow
            Friend Sub New(rb As System.Data.DataRowBuilder)
                MyBase.New(rb)
            End Sub
        End Class
    End Class

End Namespace
