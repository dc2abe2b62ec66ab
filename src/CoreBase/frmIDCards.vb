Namespace Global.CoreBase
    Partial Public Class frmIDCards
        Inherits System.Windows.Forms.Form
        Public Sub New()
        End Sub
        Public Sub New(ParamArray args() As Object)
            Throw New NotImplementedException("L13")
        End Sub
    End Class

End Namespace
