Namespace Global.CoreBase
    Partial Public Class frmIDFormat
        Inherits System.Windows.Forms.Form
        Public Sub New()
        End Sub
        Public Sub New(ParamArray args() As Object)
            Throw New NotImplementedException("C8")
        End Sub
    End Class

End Namespace
