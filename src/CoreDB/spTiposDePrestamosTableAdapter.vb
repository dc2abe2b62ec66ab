Namespace Global.CoreDB.prestamosDSTableAdapters
    Partial Public Class spTiposDePrestamosTableAdapter
        Public Function spTipoDePrestamoIDRow(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L12")
        End Function
        Public Function spTipoDePrestamoRow(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L12")
        End Function
    End Class

End Namespace
