Namespace Global.CoreDB.prestamosDSTableAdapters
    Partial Public Class spCuotasTableAdapter
        Public Function spCuotaFecha(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L28")
        End Function
    End Class

End Namespace
