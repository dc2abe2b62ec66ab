Namespace Global.CoreDB.prestamosDSTableAdapters
    Partial Public Class spTiposDePrestamosTableAdapter
        Public Function spTipoDePrestamoIDRow(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L12")
        End Function
        Public Function spTipoDePrestamoRow(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L12")
        End Function
        Public Property spTiposDePrestamos As Object
    End Class

End Namespace
