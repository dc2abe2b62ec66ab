Namespace Global.CoreBase
    Partial Public Class frmDistContactos
        Inherits System.Windows.Forms.Form
        Public Sub New()
        End Sub
        Public Sub New(ParamArray args() As Object)
            Throw New NotImplementedException("Y5")
        End Sub
    End Class

End Namespace
