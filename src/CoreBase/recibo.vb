Namespace Global.CoreBase
    Partial Public Class recibo
        Public Sub New()
        End Sub
        Public Sub New(ParamArray args() As Object)
            Throw New NotImplementedException("P2")
        End Sub
    End Class

End Namespace
