Namespace Global.CoreDB.prestamosDSTableAdapters
    Partial Public Class spImpuestoPrestamosTableAdapter
        Public Function spImpuestoPID(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L11")
        End Function
    End Class

End Namespace
