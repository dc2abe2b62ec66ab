Namespace Global.CoreDB.PresTentDSTableAdapters
    Partial Public Class spImpuestosTableAdapter
        Public Function spImpuestosPrestamoIDEstadoCount(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L9")
        End Function
    End Class

End Namespace
