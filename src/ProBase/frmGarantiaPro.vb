Namespace Global.ProBase
    Partial Public Class frmGarantiaPro
        Inherits System.Windows.Forms.Form
        Public Sub New()
        End Sub
        Public Sub New(ByVal host As Object, ByVal perfil As Global.coreTypes.tipoDePerfil)
            Throw New NotImplementedException("H9")
        End Sub
    End Class

End Namespace
