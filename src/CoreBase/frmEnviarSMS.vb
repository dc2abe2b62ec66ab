Namespace Global.CoreBase
    Partial Public Class frmEnviarSMS
        Inherits System.Windows.Forms.Form
        Public Sub New()
        End Sub
        Public Sub New(ParamArray args() As Object)
            Throw New NotImplementedException("W5")
        End Sub
    End Class

End Namespace
