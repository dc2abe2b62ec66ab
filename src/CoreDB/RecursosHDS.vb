Namespace Global.CoreDB
    Public Class RecursosHDS
        Inherits System.Data.DataSet
        Public Class spApoderadosRow
            Inherits System.Data.DataRow
            Friend Sub New(rb As System.Data.DataRowBuilder)
                MyBase.New(rb)
            End Sub
        End Class
        Public Class spEmpleadosDataTable
            Inherits System.Data.TypedTableBase(Of spEmpleadosRow)
        End Class
        Public Class spEmpleadosRow
            Inherits System.Data.DataRow
            Friend Sub New(rb As System.Data.DataRowBuilder)
                MyBase.New(rb)
            End Sub
            Public Property EmpleadoID As Object
        End Class
    End Class

End Namespace
