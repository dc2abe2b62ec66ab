Namespace Global.CoreDB.ClientesDSTableAdapters
    Partial Public Class spEmailTableAdapter
        Public Function Update(ParamArray args() As Object) As Object
            Throw New NotImplementedException("C6")
        End Function
    End Class

End Namespace
