Namespace Global.CoreDB.prestamosDSTableAdapters
    Partial Public Class spMorasTableAdapter
        Public Function spUpdateMorasRecibos(ParamArray args() As Object) As Object
            Throw New NotImplementedException("B7")
        End Function
    End Class

End Namespace
