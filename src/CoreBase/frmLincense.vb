Namespace Global.CoreBase
    Partial Public Class frmLincense
        Inherits System.Windows.Forms.Form
        Public Sub New()
        End Sub
        Public Sub New(ParamArray args() As Object)
            Throw New NotImplementedException("A3")
        End Sub
    End Class

End Namespace
