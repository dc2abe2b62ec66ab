Namespace Global.CoreBase
    Partial Public Class frmDesgloseDeFacturas
        Inherits System.Windows.Forms.Form
        Public Sub New()
        End Sub
        Public Sub New(ParamArray args() As Object)
            Throw New NotImplementedException("H10")
        End Sub
    End Class

End Namespace
