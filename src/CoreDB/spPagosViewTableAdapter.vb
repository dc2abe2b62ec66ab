Namespace Global.CoreDB.prestamosDSTableAdapters
    Partial Public Class spPagosViewTableAdapter
        Public Function spPagosViewPrestamoIDNoEstado(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L9")
        End Function
    End Class

End Namespace
