Namespace Global.CoreDB
    Partial Public Class DBUpdate
        Public Function copyAdapters(ParamArray args() As Object) As Object
            Throw New NotImplementedException("S2")
        End Function
        Public Function updateDBVersion(ParamArray args() As Object) As Object
            Throw New NotImplementedException("S2")
        End Function
    End Class

End Namespace
