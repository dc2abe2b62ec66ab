Namespace Global.CoreDB
    Partial Public Class RecursosHDS
        Inherits System.Data.DataSet
        Partial Public Class spApoderadosRow
            Inherits System.Data.DataRow
            Friend Sub New(rb As System.Data.DataRowBuilder)
                MyBase.New(rb)
            End Sub
        End Class
        Partial Public Class spEmpleadosDataTable
            Inherits System.Data.TypedTableBase(Of spEmpleadosRow)
        End Class
        Partial Public Class spEmpleadosRow
            Inherits System.Data.DataRow
            Friend Sub New(rb As System.Data.DataRowBuilder)
                MyBase.New(rb)
            End Sub
            Public Property EmpleadoID As Object
        End Class
    End Class

End Namespace
