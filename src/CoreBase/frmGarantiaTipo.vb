Namespace Global.CoreBase
    Partial Public Class frmGarantiaTipo
        Inherits System.Windows.Forms.Form
        Public Sub New()
        End Sub
        Public Sub New(ParamArray args() As Object)
            Throw New NotImplementedException("H9")
        End Sub
        Public Function destroy(ParamArray args() As Object) As Object
            Throw New NotImplementedException("C6")
        End Function
    End Class

End Namespace
