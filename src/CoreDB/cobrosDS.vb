Namespace Global.CoreDB
    Public Class cobrosDS
        Inherits System.Data.DataSet
        Public Class spAbonosDataTable
            Inherits System.Data.TypedTableBase(Of spAbonosRow)
        End Class
        Public Class spAbonosRow
            Inherits System.Data.DataRow
            Friend Sub New(rb As System.Data.DataRowBuilder)
                MyBase.New(rb)
            End Sub
        End Class
        Public Class spRecibosDataTable
            Inherits System.Data.TypedTableBase(Of spRecibosRow)
        End Class
        Public Class spRecibosRow
            Inherits System.Data.DataRow
            Friend Sub New(rb As System.Data.DataRowBuilder)
                MyBase.New(rb)
            End Sub
        End Class
    End Class

End Namespace
