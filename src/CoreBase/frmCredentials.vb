Namespace Global.CoreBase
    Partial Public Class frmCredentials
        Inherits System.Windows.Forms.Form
        Public Sub New()
        End Sub
        Public Sub New(ParamArray args() As Object)
            Throw New NotImplementedException("S16")
        End Sub
        Public Property addUserBox As Object
        Public Property empleadoCargo As Object
        Public Property EmpleadoID As Object
    End Class

End Namespace
