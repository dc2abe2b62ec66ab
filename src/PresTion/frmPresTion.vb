Namespace Global.PresTion
    Partial Public Class frmPresTion
        Inherits System.Windows.Forms.Form
        Public Sub New()
        End Sub
        Public Sub New(ParamArray args() As Object)
            Throw New NotImplementedException("M7")
        End Sub
        Public Function destroy(ParamArray args() As Object) As Object
            Throw New NotImplementedException("C6")
        End Function
        Public Event sendMessage(ByVal msg As String)
    End Class

End Namespace
