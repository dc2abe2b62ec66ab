Namespace Global.CoreBase
    Partial Public Class frmEmpresasManager
        Inherits System.Windows.Forms.Form
        Public Sub New()
        End Sub
        Public Sub New(ParamArray args() As Object)
            Throw New NotImplementedException("S10")
        End Sub
        Public Property lastCorpSelected As Object
    End Class

End Namespace
