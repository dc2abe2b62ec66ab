Namespace Global.CoreDB.prestamosDSTableAdapters
    Partial Public Class spGruposTableAdapter
        Public Function Update(ParamArray args() As Object) As Object
            Throw New NotImplementedException("C6")
        End Function
    End Class

End Namespace
