Namespace Global.CoreDB.prestamosDSTableAdapters
    Partial Public Class spGarantiasTipoTableAdapter
        Public Function spGaratiaTipo(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L2")
        End Function
    End Class

End Namespace
