Namespace Global.CoreDB
    Partial Public Class PlanControl
        Public Function checkUsuarios(ParamArray args() As Object) As Object
            Throw New NotImplementedException("S16")
        End Function
        Public Event suspender()
        Public Event terminate(msg As String)
    End Class

End Namespace
