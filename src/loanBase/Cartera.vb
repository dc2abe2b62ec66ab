Namespace Global.loanBase
    Partial Public Class Cartera
        Public Function crearCartera(ParamArray args() As Object) As Object
            Throw New NotImplementedException("H11")
        End Function
        Public Function removeCartera(ParamArray args() As Object) As Object
            Throw New NotImplementedException("H11")
        End Function
    End Class

End Namespace
