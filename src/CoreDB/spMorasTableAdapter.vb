Namespace Global.CoreDB.prestamosDSTableAdapters
    Partial Public Class spMorasTableAdapter
        Public Function spMorasCountPrestamoIDEstado(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L9")
        End Function
    End Class

End Namespace
