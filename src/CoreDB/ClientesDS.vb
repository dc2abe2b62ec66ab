Namespace Global.CoreDB
    Partial Public Class ClientesDS
        Inherits System.Data.DataSet
        Partial Public Class spClientesRow
            Inherits System.Data.DataRow
            Friend Sub New(rb As System.Data.DataRowBuilder)
                MyBase.New(rb)
            End Sub
            Public Property Apellidos As Object
            Public Property ClienteID As Object
            Public Property Nombres As Object
        End Class
    End Class

End Namespace
