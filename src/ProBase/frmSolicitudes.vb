Namespace Global.ProBase
    Partial Public Class frmSolicitudes
        Inherits System.Windows.Forms.Form
        Public Sub New()
        End Sub
        Public Sub New(ParamArray args() As Object)
            Throw New NotImplementedException("L12")
        End Sub
        Public Function destroy(ParamArray args() As Object) As Object
            Throw New NotImplementedException("C6")
        End Function
        Public Property succesfulSelection As Object
    End Class

End Namespace
