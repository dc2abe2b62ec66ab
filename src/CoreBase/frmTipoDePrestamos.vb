Namespace Global.CoreBase
    Partial Public Class frmTipoDePrestamos
        Inherits System.Windows.Forms.Form
        Public Sub New()
        End Sub
        Public Sub New(ParamArray args() As Object)
            Throw New NotImplementedException("L6")
        End Sub
        Public Property curTipoDePrestamoID As Object
        Public Property TipoDePrestamoSeleccionado As Object
    End Class

End Namespace
