Namespace Global.Respaldos
    Partial Public Class frmRestore
        Inherits System.Windows.Forms.Form
        Public Sub New()
        End Sub
        Public Sub New(ParamArray args() As Object)
            Throw New NotImplementedException("S7")
        End Sub
        Public Sub restoreBackup()
            Throw New NotImplementedException("B3")
        End Sub
    End Class

End Namespace
