Namespace Global.CoreBase
    Partial Public Class frmCredentials
        Inherits System.Windows.Forms.Form
        Public Sub New()
        End Sub
        Public Sub New(ParamArray args() As Object)
            Throw New NotImplementedException("S16")
        End Sub
        Friend WithEvents addUserBox As New GroupBox
        Public Property empleadoCargo As Object
        Public Property EmpleadoID As Object
    End Class

End Namespace
