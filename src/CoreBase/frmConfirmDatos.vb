Namespace Global.CoreBase
    Partial Public Class frmConfirmDatos
        Inherits System.Windows.Forms.Form
        Public Sub New()
        End Sub
        Public Sub New(ParamArray args() As Object)
            Throw New NotImplementedException("M1")
        End Sub
        Friend WithEvents chkConfirmarSiempre As New CheckBox
        Public Property itemListView As Object
        Public Event resetConfirmacion(cambio As Boolean)
    End Class

End Namespace
