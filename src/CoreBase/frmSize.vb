Namespace Global.CoreBase
    Partial Public Class frmSize
        Inherits System.Windows.Forms.Form
        Public Sub New()
        End Sub
        Public Sub New(ParamArray args() As Object)
            Throw New NotImplementedException("M5")
        End Sub
        Public Event cambiarFont(fontSize As Integer)
    End Class

End Namespace
