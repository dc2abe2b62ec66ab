Namespace Global.loanBase
    Partial Public Class Cartera
        Public Function addToCartera(ParamArray args() As Object) As Object
            Throw New NotImplementedException("H11")
        End Function
        Public Function crearCartera(ParamArray args() As Object) As Object
            Throw New NotImplementedException("H11")
        End Function
        Public Function removeCartera(ParamArray args() As Object) As Object
            Throw New NotImplementedException("H11")
        End Function
        Public Function removeFromCartera(ParamArray args() As Object) As Object
            Throw New NotImplementedException("H11")
        End Function
        Public Function removeFromCarteras(ParamArray args() As Object) As Object
            Throw New NotImplementedException("H11")
        End Function
    End Class

End Namespace
