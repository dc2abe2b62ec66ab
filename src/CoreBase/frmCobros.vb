Namespace Global.CoreBase
    Partial Public Class frmCobros
        Inherits System.Windows.Forms.Form
        Public Sub New()
        End Sub
        Public Sub New(ParamArray args() As Object)
            Throw New NotImplementedException("P1")
        End Sub
        Public Property confirmarCobros As Object
        Public Function destroy(ParamArray args() As Object) As Object
            Throw New NotImplementedException("C6")
        End Function
        Public Property enableDescuentos As Object
        Friend WithEvents lnkReciboTipo As New LinkLabel
    End Class

End Namespace
