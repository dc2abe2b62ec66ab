Namespace Global.CoreDB
    Partial Public Class cobrosDS
        Inherits System.Data.DataSet
        Partial Public Class spAbonosDataTable
            Inherits System.Data.TypedTableBase(Of spAbonosRow)
        End Class
        Partial Public Class spAbonosRow
            Inherits System.Data.DataRow
            Friend Sub New(rb As System.Data.DataRowBuilder)
                MyBase.New(rb)
            End Sub
        End Class
        Partial Public Class spRecibosDataTable
            Inherits System.Data.TypedTableBase(Of spRecibosRow)
        End Class
        Partial Public Class spRecibosRow
            Inherits System.Data.DataRow
            Friend Sub New(rb As System.Data.DataRowBuilder)
                MyBase.New(rb)
            End Sub
        End Class
    End Class

End Namespace
