Namespace Global.CoreDB.prestamosDSTableAdapters
    Partial Public Class spSegurosTableAdapter
        Public Function spSegurosPrestamoID(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L10")
        End Function
        Public Function spSegurosPrestamoIDCount(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L10")
        End Function
    End Class

End Namespace
