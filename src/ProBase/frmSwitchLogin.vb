Namespace Global.ProBase
    Partial Public Class frmSwitchLogin
        Inherits System.Windows.Forms.Form
        Public Sub New()
        End Sub
        Public Sub New(ParamArray args() As Object)
            Throw New NotImplementedException("S14")
        End Sub
        Public Property empleadoCargo As Object
        Public Property EmpleadoID As Object
        Public Property operacionCancelada As Object
        Friend WithEvents txtUserName As New TextBox
    End Class

End Namespace
