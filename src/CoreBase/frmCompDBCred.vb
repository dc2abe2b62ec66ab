Namespace Global.CoreBase
    Partial Public Class frmCompDBCred
        Inherits System.Windows.Forms.Form
        Public Sub New()
        End Sub
        Public Sub New(ParamArray args() As Object)
            Throw New NotImplementedException("S17")
        End Sub
    End Class

End Namespace
