Namespace Global.ProBase
    Partial Public Class frmEmpresa
        Inherits System.Windows.Forms.Form
        Public Sub New()
        End Sub
        Public Sub New(ParamArray args() As Object)
            Throw New NotImplementedException("S8")
        End Sub
        Public Property confirmarDatos As Object
        Friend WithEvents lnkCrearEmpresa As New LinkLabel
        Public Property nuevaEmpresa As Object
        Friend WithEvents txtEmail As New TextBox
        Friend WithEvents txtEmpresa As New TextBox
    End Class

End Namespace
