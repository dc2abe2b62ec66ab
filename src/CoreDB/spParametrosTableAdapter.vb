Namespace Global.CoreDB.PresTentDSTableAdapters
    Partial Public Class spParametrosTableAdapter
        Public Function Insert(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L9")
        End Function
    End Class

End Namespace
