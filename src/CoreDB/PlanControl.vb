Namespace Global.CoreDB
    Partial Public Class PlanControl
        Public Function checkMaxLoans(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L10")
        End Function
        Public Event suspender()
        Public Event terminate(msg As String)
    End Class

End Namespace
