Namespace Global.ProBase
    Partial Public Class frmAssign
        Inherits System.Windows.Forms.Form
        Public Sub New()
        End Sub
        Public Sub New(ParamArray args() As Object)
            Throw New NotImplementedException("L26")
        End Sub
    End Class

End Namespace
