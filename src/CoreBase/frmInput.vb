Namespace Global.CoreBase
    Partial Public Class frmInput
        Inherits System.Windows.Forms.Form
        Public Function destroy(ParamArray args() As Object) As Object
            Throw New NotImplementedException("C6")
        End Function
        Friend WithEvents lblMonto As New Label
        Friend WithEvents txtMonto As New TextBox
    End Class

End Namespace
