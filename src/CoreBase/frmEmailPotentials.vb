Namespace Global.CoreBase
    Partial Public Class frmEmailPotentials
        Inherits System.Windows.Forms.Form
        Public Sub New()
        End Sub
        Public Sub New(ParamArray args() As Object)
            Throw New NotImplementedException("A5")
        End Sub
    End Class

End Namespace
