Namespace Global.CoreDB.prestamosDSTableAdapters
    Partial Public Class spTipoDeCostosTableAdapter
        Public Function spRetrieveTipoDeCosto(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L9")
        End Function
    End Class

End Namespace
