Namespace Global.loanBase
    Partial Public Class Cartera
        Public Sub New()
        End Sub
        Public Sub New(ParamArray args() As Object)
            Throw New NotImplementedException("L1")
        End Sub
        Public Function addToCartera(ParamArray args() As Object) As Object
            Throw New NotImplementedException("S1")
        End Function
        Public Function crearCartera(ParamArray args() As Object) As Object
            Throw New NotImplementedException("S1")
        End Function
        Public Function removeCartera(ParamArray args() As Object) As Object
            Throw New NotImplementedException("S1")
        End Function
        Public Function removeFromCartera(ParamArray args() As Object) As Object
            Throw New NotImplementedException("S1")
        End Function
        Public Function removeFromCarteras(ParamArray args() As Object) As Object
            Throw New NotImplementedException("S1")
        End Function
        Public Property retrieveCarteras As Object
    End Class

End Namespace
