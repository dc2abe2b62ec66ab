Namespace Global.CoreBase
    Partial Public Class ParametrosParaInformesDeCobros
        Public Sub New()
        End Sub
        Public Sub New(ParamArray args() As Object)
            Throw New NotImplementedException("R16")
        End Sub
        Public Property Owner As Object
        Public Function ShowDialog(ParamArray args() As Object) As Object
            Throw New NotImplementedException("C6")
        End Function
    End Class

End Namespace
