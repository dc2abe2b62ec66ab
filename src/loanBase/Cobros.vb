Namespace Global.loanBase
    Partial Public Class Cobros
        Public Sub New()
        End Sub
        Public Sub New(ParamArray args() As Object)
            Throw New NotImplementedException("P2")
        End Sub
        Public Function printRecibo(ParamArray args() As Object) As Object
            Throw New NotImplementedException("P2")
        End Function
    End Class

End Namespace
