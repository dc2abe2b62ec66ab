Namespace Global.CoreBase
    Partial Public Class ParametrosParaRecapitulationOfContracts
        Public Sub New()
        End Sub
        Public Sub New(ParamArray args() As Object)
            Throw New NotImplementedException("R8")
        End Sub
        Public Property Owner As Object
        Public Function ShowDialog(ParamArray args() As Object) As Object
            Throw New NotImplementedException("C6")
        End Function
    End Class

End Namespace
